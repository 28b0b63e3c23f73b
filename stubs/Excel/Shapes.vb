' Stand-in for Excel's drawing objects: Shapes, Shape, ShapeRange, the freeform builder, lines, text frames, form
' check boxes and option buttons, chart objects (Paste and Export) and the worksheet's Paste. Shapes live in the
' model with their type, position, size and text; pictures of a loaded file come from ClosedXML. Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Friend ReadOnly ShapeList As New List(Of Shape)
        Private mLoadedPictures As Boolean
        ''' <summary>The selected drawing objects, when the selection is not a range.</summary>
        Friend SelectedShapes As List(Of Shape)

        Public ReadOnly Property Shapes As Shapes
            Get
                If Not mLoadedPictures Then
                    mLoadedPictures = True
                    For Each p As Drawings.IXLPicture In WS.Pictures
                        Dim ms As New IO.MemoryStream()
                        p.ImageStream.Position = 0
                        p.ImageStream.CopyTo(ms)
                        Dim s As New Picture(Me, p.Name, 13) With {.Left = New Range(Me, p.TopLeftCell.Address.RowNumber, p.TopLeftCell.Address.ColumnNumber, p.TopLeftCell.Address.RowNumber, p.TopLeftCell.Address.ColumnNumber).Left + p.Left, .Width = p.Width * 0.75, .Height = p.Height * 0.75, .ImageBytes = ms.ToArray()}
                        s.Top = New Range(Me, p.TopLeftCell.Address.RowNumber, 1, p.TopLeftCell.Address.RowNumber, 1).Top + p.Top
                        ShapeList.Add(s)
                    Next
                End If
                Return New Shapes(Me)
            End Get
        End Property

        Public ReadOnly Property CheckBoxes As FormControls
            Get
                Return New FormControls(Me, False)
            End Get
        End Property

        Public ReadOnly Property OptionButtons As FormControls
            Get
                Return New FormControls(Me, True)
            End Get
        End Property

        Public ReadOnly Property ChartObjects As ChartObjects
            Get
                Return New ChartObjects(Me)
            End Get
        End Property

        ''' <summary>Pastes the shape last copied (Shape.Copy or a drawing-object Selection.Copy) a little below it; the
        ''' copy becomes the selection.</summary>
        Public Sub Paste(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing)
            ' Only a shape copied with Shape.Copy can be pasted here, and Link is ignored; Excel's
            ' Worksheet.Paste pastes whatever the clipboard holds, copied cells included, and can
            ' link them.
            If Shape.Copied Is Nothing Then Throw Application.ExcelError("类 Worksheet 的 Paste 方法无效")
            Dim s As Shape = Shape.Copied.CloneTo(Me)
            If Not Excel.Range.None(Destination) Then
                s.Left = CType(Destination, Range).Left
                s.Top = CType(Destination, Range).Top
            End If
            s.Select()
        End Sub
    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly mSheet As Worksheet
        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mSheet.ShapeList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                If TypeOf Index Is String Then Return mSheet.ShapeList.First(Function(s) s.Name = CStr(Index))
                Return mSheet.ShapeList(CInt(Index) - 1)
            End Get
        End Property

        Public Function AddLine(ByVal BeginX As Single, ByVal BeginY As Single, ByVal EndX As Single, ByVal EndY As Single) As Shape
            Return New Line(mSheet, "", 9) With {.Left = Math.Min(BeginX, EndX), .Top = Math.Min(BeginY, EndY), .Width = Math.Abs(EndX - BeginX), .Height = Math.Abs(EndY - BeginY), .Points = {New PointF(BeginX, BeginY), New PointF(EndX, EndY)}}.Added()
        End Function

        ''' <summary>Type 1 rectangle, 9 oval, 7 triangle and other AutoShape types.</summary>
        Public Function AddShape(ByVal Type As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Dim s As Shape = If(Type = 9, New Oval(mSheet, "", 1), If(Type = 1, New Rectangle(mSheet, "", 1), New Shape(mSheet, "", 1)))
            s.AutoShapeType = Type
            s.Left = Left : s.Top = Top : s.Width = Width : s.Height = Height
            Return s.Added()
        End Function

        Public Function AddTextbox(ByVal Orientation As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' Orientation is ignored, so no text direction is kept, whereas Excel uses it for the
            ' text orientation.
            Return New Shape(mSheet, "", 17) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}.Added()
        End Function

        Public Function BuildFreeform(ByVal EditingType As Integer, ByVal X1 As Single, ByVal Y1 As Single) As FreeformBuilder
            Return New FreeformBuilder(mSheet, X1, Y1)
        End Function

        ''' <summary>The named shapes as one ShapeRange.</summary>
        Public Function Range(ByVal Index As Object) As ShapeRange
            Dim names As IEnumerable = If(TypeOf Index Is Array, CType(Index, IEnumerable), {Index})
            Return New ShapeRange(mSheet, names.Cast(Of Object)().Select(Function(n) Item(n)).ToList())
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mSheet.ShapeList.ToList().GetEnumerator()
        End Function
    End Class

    Public Class FreeformBuilder
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mPoints As New List(Of PointF)

        Friend Sub New(ByVal sheet As Worksheet, ByVal x As Single, ByVal y As Single)
            mSheet = sheet
            mPoints.Add(New PointF(x, y))
        End Sub

        ''' <summary>SegmentType 0 line, 1 curve (with two control points before the end point).</summary>
        Public Sub AddNodes(ByVal SegmentType As Integer, ByVal EditingType As Integer, ByVal X1 As Single, ByVal Y1 As Single, Optional ByVal X2 As Object = Nothing, Optional ByVal Y2 As Object = Nothing, Optional ByVal X3 As Object = Nothing, Optional ByVal Y3 As Object = Nothing)
            ' SegmentType and EditingType are ignored: curve control points are kept as plain
            ' points, and Render joins every point with straight lines where Excel draws a curve.
            mPoints.Add(New PointF(X1, Y1))
            If Not Range.None(X2) Then mPoints.Add(New PointF(CSng(X2), CSng(Y2)))
            If Not Range.None(X3) Then mPoints.Add(New PointF(CSng(X3), CSng(Y3)))
        End Sub

        Public Function ConvertToShape() As Shape
            Dim s As New Shape(mSheet, "", 5) With {.Points = mPoints.ToArray()}
            s.Left = mPoints.Min(Function(p) p.X) : s.Top = mPoints.Min(Function(p) p.Y)
            s.Width = mPoints.Max(Function(p) p.X) - s.Left : s.Height = mPoints.Max(Function(p) p.Y) - s.Top
            Return s.Added()
        End Function
    End Class

    ''' <summary>A drawing object: 1 AutoShape, 4 comment, 5 freeform, 6 group, 8 form control, 9 line, 3 chart,
    ''' 13 picture, 17 text box.</summary>
    Public Class Shape
        Friend Shared Copied As Shape
        Private Shared mNext As Integer
        Friend ReadOnly Sheet As Worksheet
        Public Property Name As String
        Public ReadOnly Property Type As Integer
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property AutoShapeType As Integer = 1
        ''' <summary>
        ''' Value starts as False for every shape, while Excel gives a new check box or option
        ''' button the value xlOff (-4146).
        ''' </summary>
        Public Property Value As Object = False
        Public Property Visible As Object = True
        Public Property TextFrameText As String = ""
        Friend Points() As PointF
        Friend ImageBytes() As Byte
        Friend Members As List(Of Shape)
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat

        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            Me.Sheet = sheet
            Me.Type = type
            mNext += 1
            ' Default names are the .NET class name plus one counter shared by every shape on
            ' every sheet, e.g. "Shape 7" for a text box or group, whereas Excel uses names such
            ' as "TextBox 1" or "Group 2".
            Me.Name = If(name = "", Me.GetType().Name & " " & mNext, name)
        End Sub

        Friend Function Added() As Shape
            Sheet.ShapeList.Add(Me)
            Application.Stamp += 1
            Return Me
        End Function

        Friend Function CloneTo(ByVal sheet As Worksheet) As Shape
            Dim s As Shape = CType(Activator.CreateInstance(Me.GetType(), System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, {sheet, "", Type}, Nothing), Shape)
            s.Left = Left + 12 : s.Top = Top + 12 : s.Width = Width : s.Height = Height
            ' Members is not copied, so a pasted group holds no shapes, while Excel pastes a group
            ' together with its shapes.
            s.AutoShapeType = AutoShapeType : s.TextFrameText = TextFrameText : s.Points = Points : s.ImageBytes = ImageBytes : s.Value = Value
            Fill.CopyTo(s.Fill)
            Line.CopyTo(s.Line)
            Return s.Added()
        End Function

        ''' <summary>The cell under the shape's top-left corner.</summary>
        Public ReadOnly Property TopLeftCell As Range
            Get
                Dim r As Integer = 1, c As Integer = 1, y As Double = 0, x As Double = 0
                Do While r < Worksheet.MaxRow AndAlso y + Range.RowPoints(Sheet.WS, r) <= Top
                    y += Range.RowPoints(Sheet.WS, r)
                    r += 1
                Loop
                Do While c < Worksheet.MaxCol AndAlso x + Range.ColumnPoints(Sheet.WS, c) <= Left
                    x += Range.ColumnPoints(Sheet.WS, c)
                    c += 1
                Loop
                Return New Range(Sheet, r, c, r, c)
            End Get
        End Property

        Public Sub Delete()
            Sheet.ShapeList.Remove(Me)
            If Sheet.SelectedShapes IsNot Nothing Then Sheet.SelectedShapes.Remove(Me)
            Application.Stamp += 1
        End Sub

        ''' <summary>
        ''' Replace is ignored: the shape always replaces the selection, whereas Excel with Replace
        ''' False adds it to the selected shapes.
        ''' </summary>
        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            Sheet.Activate()
            Sheet.SelectedShapes = New List(Of Shape) From {Me}
            Application.Stamp += 1
        End Sub

        ''' <summary>Keeps the shape for Worksheet.Paste and Chart.Paste, and puts its picture on the clipboard.</summary>
        Public Sub Copy()
            Copied = Me
            Clipboard.SetImage(Render())
        End Sub

        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return New ShapeRange(Sheet, New List(Of Shape) From {Me})
            End Get
        End Property

        Public ReadOnly Property TextFrame As TextFrame
            Get
                Return New TextFrame(Me)
            End Get
        End Property

        Public ReadOnly Property TextFrame2 As TextFrame2
            Get
                Return New TextFrame2(Me)
            End Get
        End Property

        ''' <summary>A form control's caption.</summary>
        Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As ShapeText
            Get
                ' Start and Length are ignored, so this reads and sets the whole text, not the
                ' substring Excel would address.
                Return New ShapeText(Me)
            End Get
        End Property

        Public ReadOnly Property OLEFormat As OLEFormat
            Get
                Return New OLEFormat(Me)
            End Get
        End Property

        ''' <summary>The shape drawn at its size: a picture's image, else its outline and text.</summary>
        Friend Function Render() As Bitmap
            Dim w As Integer = Math.Max(1, CInt(Width / 0.75)), h As Integer = Math.Max(1, CInt(Height / 0.75))
            Dim bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                If ImageBytes IsNot Nothing Then
                    Using ms As New IO.MemoryStream(ImageBytes), img As Image = Image.FromStream(ms)
                        g.DrawImage(img, 0, 0, w, h)
                    End Using
                ElseIf Points IsNot Nothing AndAlso Points.Length > 1 Then
                    g.DrawLines(Pens.Black, Points.Select(Function(p) New PointF(CSng((p.X - Left) / 0.75), CSng((p.Y - Top) / 0.75))).ToArray())
                Else
                    g.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
                End If
                If TextFrameText <> "" Then g.DrawString(TextFrameText, SystemFonts.DefaultFont, Brushes.Black, 2, 2)
            End Using
            Return bmp
        End Function
    End Class

    Public Class Rectangle
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class Oval
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class Line
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class Picture
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class CheckBox
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class OptionButton
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
    End Class

    Public Class ShapeRange
        Implements IEnumerable
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mShapes As List(Of Shape)
        Friend Sub New(ByVal sheet As Worksheet, ByVal shapes As List(Of Shape))
            mSheet = sheet
            mShapes = shapes
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mShapes.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                ' Only numeric indexes work here; a name fails in CInt, whereas Excel's
                ' ShapeRange.Item also accepts shape names.
                Return mShapes(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return mShapes(0).Name
            End Get
        End Property
        ''' <summary>A selection of several shapes gives its ShapeRange as Excel's DrawingObjects do.</summary>
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Fill As FillFormat
            Get
                ' Fill and Line are those of the first shape only, so a change through them
                ' reaches just that shape, while Excel applies it to every shape in the range.
                Return mShapes(0).Fill
            End Get
        End Property
        Public ReadOnly Property Line As LineFormat
            Get
                Return mShapes(0).Line
            End Get
        End Property

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            mSheet.SelectedShapes = mShapes.ToList()
            Application.Stamp += 1
        End Sub

        ''' <summary>Replaces the shapes by one group shape that holds them.</summary>
        Public Function Group() As Shape
            Dim g As New Shape(mSheet, "", 6) With {.Members = mShapes.ToList()}
            g.Left = mShapes.Min(Function(s) s.Left) : g.Top = mShapes.Min(Function(s) s.Top)
            g.Width = mShapes.Max(Function(s) s.Left + s.Width) - g.Left : g.Height = mShapes.Max(Function(s) s.Top + s.Height) - g.Top
            For Each s As Shape In mShapes
                mSheet.ShapeList.Remove(s)
            Next
            Return g.Added()
        End Function

        Public Sub Delete()
            For Each s As Shape In mShapes.ToList()
                s.Delete()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mShapes.GetEnumerator()
        End Function
    End Class

    Public Class ColorFormat
        Public Property RGB As Object = 0
        Public Property SchemeColor As Object = 0
    End Class

    Public Class FillFormat
        Public Property Visible As Object = -1
        Public ReadOnly Property ForeColor As New ColorFormat
        Friend Sub CopyTo(ByVal f As FillFormat)
            f.Visible = Visible
            f.ForeColor.RGB = ForeColor.RGB
        End Sub
    End Class

    Public Class LineFormat
        Public Property Visible As Object = -1
        Public Property DashStyle As Object = 1
        Public Property Weight As Object = 0.75
        Public ReadOnly Property ForeColor As New ColorFormat
        Friend Sub CopyTo(ByVal l As LineFormat)
            l.Visible = Visible
            l.DashStyle = DashStyle
            l.Weight = Weight
            l.ForeColor.RGB = ForeColor.RGB
        End Sub
    End Class

    Public Class TextFrame
        Private ReadOnly mShape As Shape
        Friend Sub New(ByVal s As Shape)
            mShape = s
        End Sub
        ''' <summary>
        ''' TextFrame is made anew on each access, so AutoSize set through Shape.TextFrame is lost,
        ''' unlike Excel, where the setting stays with the shape.
        ''' </summary>
        Public Property AutoSize As Object = False
        Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As ShapeText
            Get
                Return New ShapeText(mShape)
            End Get
        End Property
    End Class

    Public Class TextFrame2
        Private ReadOnly mShape As Shape
        Friend Sub New(ByVal s As Shape)
            mShape = s
        End Sub
        ''' <summary>
        ''' VerticalAnchor, and the Font and ParagraphFormat of TextRange2, live in objects made
        ''' anew on each access, so settings made through them are lost, while Excel keeps them on
        ''' the shape.
        ''' </summary>
        Public Property VerticalAnchor As Object = 1
        Public ReadOnly Property TextRange As TextRange2
            Get
                Return New TextRange2(mShape)
            End Get
        End Property
    End Class

    Public Class TextRange2
        Private ReadOnly mShape As Shape
        Friend Sub New(ByVal s As Shape)
            mShape = s
        End Sub
        Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As ShapeText
            Get
                Return New ShapeText(mShape)
            End Get
        End Property
        Public ReadOnly Property Font As New ShapeFont
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat2
        Public Property Text As String
            Get
                Return mShape.TextFrameText
            End Get
            Set(ByVal value As String)
                mShape.TextFrameText = value
            End Set
        End Property
    End Class

    Public Class ShapeFont
        Public Property Size As Object = 11
        Public Property Name As Object = ""
        Public Property Bold As Object = 0
        Public ReadOnly Property Fill As New FillFormat
    End Class

    Public Class ParagraphFormat2
        Public Property Alignment As Object = 1
    End Class

    ''' <summary>The text of a shape or form control.</summary>
    Public Class ShapeText
        Private ReadOnly mShape As Shape
        Friend Sub New(ByVal s As Shape)
            mShape = s
        End Sub
        Public Property Text As String
            Get
                Return mShape.TextFrameText
            End Get
            Set(ByVal value As String)
                mShape.TextFrameText = value
                Application.Stamp += 1
            End Set
        End Property
    End Class

    Public Class OLEFormat
        Private ReadOnly mShape As Shape
        Friend Sub New(ByVal s As Shape)
            mShape = s
        End Sub
        Public ReadOnly Property [Object] As Shape
            Get
                Return mShape
            End Get
        End Property
    End Class

    ''' <summary>Worksheet.CheckBoxes / OptionButtons: Add(Left, Top, Width, Height) makes a form control (type 8).</summary>
    Public Class FormControls
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mOption As Boolean
        Friend Sub New(ByVal sheet As Worksheet, ByVal isOption As Boolean)
            mSheet = sheet
            mOption = isOption
        End Sub
        Public Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Shape
            Dim s As Shape = If(mOption, CType(New OptionButton(mSheet, "", 8), Shape), New CheckBox(mSheet, "", 8))
            s.Left = Left : s.Top = Top : s.Width = Width : s.Height = Height
            Return s.Added()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return mSheet.ShapeList.Where(Function(s) If(mOption, TypeOf s Is OptionButton, TypeOf s Is CheckBox)).Count()
            End Get
        End Property
    End Class

    Public Class ChartObjects
        Private ReadOnly mSheet As Worksheet
        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub
        Public Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As ChartObject
            Dim c As New ChartObject(mSheet, "", 3)
            c.Left = Left : c.Top = Top : c.Width = Width : c.Height = Height
            c.Added()
            Return c
        End Function
    End Class

    Public Class ChartObject
        Inherits Shape
        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal type As Integer)
            MyBase.New(sheet, name, type)
        End Sub
        Public ReadOnly Property Chart As Chart
            Get
                Return New Chart(Me)
            End Get
        End Property
    End Class

    ''' <summary>A chart used as a canvas: Paste puts the copied shape's picture on it, Export writes it as an image.</summary>
    Public Class Chart
        Private ReadOnly mObject As ChartObject
        Friend Sub New(ByVal o As ChartObject)
            mObject = o
        End Sub
        Public ReadOnly Property Parent As ChartObject
            Get
                Return mObject
            End Get
        End Property
        Public Sub Paste(Optional ByVal Type As Object = Nothing)
            ' Type is ignored and only a shape copied with Shape.Copy can be pasted; Excel's
            ' Chart.Paste also pastes copied cells as chart data.
            If Shape.Copied Is Nothing Then Throw Application.ExcelError("类 Chart 的 Paste 方法无效")
            Using img As Bitmap = Shape.Copied.Render(), ms As New IO.MemoryStream()
                img.Save(ms, Imaging.ImageFormat.Png)
                mObject.ImageBytes = ms.ToArray()
            End Using
        End Sub
        ''' <summary>Writes the chart's picture; the format follows the file's extension (.jpg, .png, .gif, .bmp).</summary>
        Public Function Export(ByVal Filename As String, Optional ByVal FilterName As Object = Nothing, Optional ByVal Interactive As Object = Nothing) As Boolean
            ' FilterName and Interactive are ignored: the format comes only from the extension,
            ' any other giving JPEG, whereas Excel takes the format from FilterName.
            Dim path As String = Filename.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim fmt As Imaging.ImageFormat
            Select Case IO.Path.GetExtension(path).ToLowerInvariant()
                Case ".png" : fmt = Imaging.ImageFormat.Png
                Case ".gif" : fmt = Imaging.ImageFormat.Gif
                Case ".bmp" : fmt = Imaging.ImageFormat.Bmp
                Case Else : fmt = Imaging.ImageFormat.Jpeg
            End Select
            Using img As Bitmap = mObject.Render()
                img.Save(path, fmt)
            End Using
            Return True
        End Function
    End Class

End Namespace
