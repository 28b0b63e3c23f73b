' Stand-in for Excel's cell formatting: Interior, Font, Borders, Characters, alignment, sizes, hidden rows and columns,
' over ClosedXML styles. Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Excel colours: Long values are R + G*256 + B*65536; ColorIndex picks from the 56-colour palette.</summary>
    Friend Module Colors
        Private ReadOnly Palette() As Integer = {&H0, &HFFFFFF, &HFF, &HFF00, &HFF0000, &HFFFF, &HFF00FF, &HFFFF00, &H80, &H8000, &H800000, &H8080, &H800080, &H808000, &HC0C0C0, &H808080,
            &HFF9999, &H663399, &HCCFFFF, &HFFFFCC, &H660066, &H8080FF, &HCC6600, &HFFCCCC, &H800000, &HFF00FF, &HFFFF, &HFFFF00, &H800080, &H80, &H808000, &HFF0000,
            &HFFCC00, &HFFFFCC, &HCCFFCC, &H99FFFF, &HFFCC99, &HCC99FF, &HFF99CC, &H99CCFF, &HFF6633, &HCCCC33, &HCC99, &HCCFF, &H99FF, &H66FF, &H996666, &H969696,
            &H663300, &H669933, &H3300, &H3333, &H3399, &H663399, &H993333, &H333333}

        Friend Function FromIndex(ByVal index As Integer) As Integer
            Return Palette(index - 1)
        End Function

        ''' <summary>An Excel Long, a System.Drawing.Color or a numeric string, as an Excel Long.</summary>
        Friend Function ToLong(ByVal v As Object) As Integer
            Return CInt(CDbl(v))
        End Function

        Friend Function ToXL(ByVal v As Object) As XLColor
            Dim n As Integer = ToLong(v)
            Return XLColor.FromArgb(n And &HFF, (n >> 8) And &HFF, (n >> 16) And &HFF)
        End Function

        Friend Function FromXL(ByVal c As XLColor, ByVal unset As Integer) As Integer
            If c Is Nothing OrElse Not c.HasValue Then Return unset
            Try
                If c.ColorType = XLColorType.Indexed AndAlso c.Indexed = 64 Then Return unset
                Dim d As Color = c.Color
                If d.A = 0 AndAlso c.ColorType <> XLColorType.Color Then Return unset
                Return d.R + d.G * 256 + d.B * 65536
            Catch
                Return unset
            End Try
        End Function
    End Module

    Partial Public Class Range
        ''' <summary>The ClosedXML ranges whose style stands for this range: whole rows and columns style the rows and
        ''' columns themselves, and the whole sheet the worksheet's own style, in one step as Excel does.</summary>
        Friend Iterator Function Styled() As IEnumerable(Of IXLStyle)
            For Each a As Rect In Rects
                If a.CellCount = CLng(Worksheet.MaxRow) * Worksheet.MaxCol Then
                    Yield Sheet.WS.Style
                ElseIf a.C1 = 1 AndAlso a.C2 = Worksheet.MaxCol Then
                    Yield Sheet.WS.Rows(a.R1, a.R2).Style
                ElseIf a.R1 = 1 AndAlso a.R2 = Worksheet.MaxRow Then
                    Yield Sheet.WS.Columns(a.C1, a.C2).Style
                Else
                    Yield Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).Style
                End If
            Next
        End Function

        Friend Sub SetStyle(ByVal apply As Action(Of IXLStyle))
            For Each s As IXLStyle In Styled()
                apply(s)
            Next
            Changed()
        End Sub

        Friend ReadOnly Property FirstStyle As IXLStyle
            Get
                ' Getters read this first cell only, so a range with mixed formats reports the
                ' first cell's setting, where Excel returns Null.
                Return Cell(A.R1, A.C1).Style
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Borders(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim b As New Borders(Me)
                If None(Index) Then Return b
                Return b.Item(Index)
            End Get
        End Property

        Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            Get
                Return New Characters(Me, If(None(Start), 1, CInt(Start)), If(None(Length), -1, CInt(Length)))
            End Get
        End Property

        ''' <summary>xlLeft -4131, xlCenter -4108, xlRight -4152, xlGeneral 1.</summary>
        Public Property HorizontalAlignment As Object
            Get
                Select Case FirstStyle.Alignment.Horizontal
                    Case XLAlignmentHorizontalValues.Left : Return -4131
                    Case XLAlignmentHorizontalValues.Center : Return -4108
                    Case XLAlignmentHorizontalValues.Right : Return -4152
                    Case Else : Return 1
                End Select
            End Get
            Set(ByVal value As Object)
                Dim h As XLAlignmentHorizontalValues
                Select Case CInt(value)
                    Case -4131 : h = XLAlignmentHorizontalValues.Left
                    ' 7, Excel's xlCenterAcrossSelection, becomes plain centring of each cell
                    ' here. Other values such as xlJustify (-4130) or xlFill (5) fall back to
                    ' General, and the getter reads them back as 1.
                    Case -4108, 7 : h = XLAlignmentHorizontalValues.Center
                    Case -4152 : h = XLAlignmentHorizontalValues.Right
                    Case Else : h = XLAlignmentHorizontalValues.General
                End Select
                SetStyle(Sub(s) s.Alignment.Horizontal = h)
            End Set
        End Property

        ''' <summary>xlTop -4160, xlCenter -4108, xlBottom -4107.</summary>
        Public Property VerticalAlignment As Object
            Get
                Select Case FirstStyle.Alignment.Vertical
                    Case XLAlignmentVerticalValues.Top : Return -4160
                    Case XLAlignmentVerticalValues.Center : Return -4108
                    Case Else : Return -4107
                End Select
            End Get
            Set(ByVal value As Object)
                Dim v As XLAlignmentVerticalValues = If(CInt(value) = -4160, XLAlignmentVerticalValues.Top, If(CInt(value) = -4108, XLAlignmentVerticalValues.Center, XLAlignmentVerticalValues.Bottom))
                SetStyle(Sub(s) s.Alignment.Vertical = v)
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return FirstStyle.Alignment.WrapText
            End Get
            Set(ByVal value As Object)
                SetStyle(Sub(s) s.Alignment.WrapText = CBool(value))
            End Set
        End Property

        ''' <summary>In characters of the default font, as Excel measures column widths.</summary>
        Public Property ColumnWidth As Object
            Get
                Return Sheet.WS.Column(A.C1).Width
            End Get
            Set(ByVal value As Object)
                For Each a As Rect In Rects
                    Sheet.WS.Columns(a.C1, a.C2).Width = CDbl(value)
                Next
                Changed()
            End Set
        End Property

        ''' <summary>In points.</summary>
        Public Property RowHeight As Object
            Get
                Return Sheet.WS.Row(A.R1).Height
            End Get
            Set(ByVal value As Object)
                For Each a As Rect In Rects
                    Sheet.WS.Rows(a.R1, a.R2).Height = CDbl(value)
                Next
                Changed()
            End Set
        End Property

        Friend Shared Function ColumnPoints(ByVal ws As IXLWorksheet, ByVal c As Integer) As Double
            Dim col As IXLColumn = ws.Column(c)
            If col.IsHidden Then Return 0
            Return Math.Round((col.Width * 7 + 5) * 0.75, 2)
        End Function

        Friend Shared Function RowPoints(ByVal ws As IXLWorksheet, ByVal r As Integer) As Double
            Dim row As IXLRow = ws.Row(r)
            If row.IsHidden Then Return 0
            Return row.Height
        End Function

        ''' <summary>Width, Height, Left and Top in points, from the column widths and row heights.</summary>
        Public ReadOnly Property Width As Double
            Get
                Dim w As Double
                ' At most 1001 columns are summed here, whereas Excel counts every column of the
                ' range.
                For c As Integer = A.C1 To Math.Min(A.C2, A.C1 + 1000)
                    w += ColumnPoints(Sheet.WS, c)
                Next
                Return w
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Dim h As Double
                For r As Integer = A.R1 To Math.Min(A.R2, A.R1 + 100000)
                    h += RowPoints(Sheet.WS, r)
                Next
                Return h
            End Get
        End Property

        Public ReadOnly Property Left As Double
            Get
                Dim w As Double
                For c As Integer = 1 To A.C1 - 1
                    w += ColumnPoints(Sheet.WS, c)
                Next
                Return w
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Dim h As Double
                For r As Integer = 1 To A.R1 - 1
                    h += RowPoints(Sheet.WS, r)
                Next
                Return h
            End Get
        End Property

        ''' <summary>Fits the columns (Columns, EntireColumn) or rows to their contents.</summary>
        Public Function AutoFit() As Object
            Dim used As Range = Sheet.UsedRange
            For Each a As Rect In Rects
                ' A range that is neither whole rows nor columns gets its columns fitted here.
                ' Excel raises error 1004 unless the range is rows or columns.
                If Mode = 1 OrElse (a.C1 = 1 AndAlso a.C2 = Worksheet.MaxCol AndAlso Mode <> 2) Then
                    For r As Integer = a.R1 To Math.Min(a.R2, used.Row + used.Rows.Count)
                        Sheet.WS.Row(r).AdjustToContents()
                    Next
                Else
                    For c As Integer = a.C1 To Math.Min(a.C2, used.Column + used.Columns.Count)
                        Sheet.WS.Column(c).AdjustToContents()
                    Next
                End If
            Next
            Changed()
            Return True
        End Function

        ''' <summary>Hides or shows the rows (Rows, EntireRow) or columns of the range.</summary>
        Public Property Hidden As Object
            Get
                If Mode = 2 Then Return Sheet.WS.Column(A.C1).IsHidden
                Return Sheet.WS.Row(A.R1).IsHidden
            End Get
            Set(ByVal value As Object)
                For Each a As Rect In Rects
                    ' A plain range hides or shows its rows here, whereas Excel raises an error
                    ' when this is set on a range that spans neither entire rows nor entire
                    ' columns.
                    If Mode = 2 OrElse (a.R1 = 1 AndAlso a.R2 = Worksheet.MaxRow AndAlso Mode <> 1) Then
                        If CBool(value) Then Sheet.WS.Columns(a.C1, a.C2).Hide() Else Sheet.WS.Columns(a.C1, a.C2).Unhide()
                    Else
                        If CBool(value) Then Sheet.WS.Rows(a.R1, a.R2).Hide() Else Sheet.WS.Rows(a.R1, a.R2).Unhide()
                    End If
                Next
                Changed()
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly mRange As Range
        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        ''' <summary>16777215 (white) when the cell has no fill.</summary>
        Public Property Color As Object
            Get
                Return Colors.FromXL(mRange.FirstStyle.Fill.BackgroundColor, &HFFFFFF)
            End Get
            Set(ByVal value As Object)
                Dim c As XLColor = Colors.ToXL(value)
                mRange.SetStyle(Sub(s) s.Fill.SetPatternType(XLFillPatternValues.Solid).Fill.SetBackgroundColor(c))
            End Set
        End Property

        ''' <summary>1-56 from the palette; xlNone (-4142) or 0 clears the fill.</summary>
        Public Property ColorIndex As Object
            Get
                ' Reads back only -4142 for no fill and 0 for any fill. Excel returns the palette
                ' index of the fill colour.
                Return If(mRange.FirstStyle.Fill.PatternType = XLFillPatternValues.None, -4142, 0)
            End Get
            Set(ByVal value As Object)
                Dim i As Integer = CInt(value)
                If i < 1 OrElse i > 56 Then
                    mRange.SetStyle(Sub(s) s.Fill.SetPatternType(XLFillPatternValues.None))
                Else
                    Color = Colors.FromIndex(i)
                End If
            End Set
        End Property

        Public Property Pattern As Object
            Get
                Return If(mRange.FirstStyle.Fill.PatternType = XLFillPatternValues.None, -4142, 1)
            End Get
            Set(ByVal value As Object)
                ' Any pattern other than xlNone (-4142) is ignored, and the getter reports every
                ' fill as 1. Excel applies and returns the actual pattern.
                If CInt(value) = -4142 Then mRange.SetStyle(Sub(s) s.Fill.SetPatternType(XLFillPatternValues.None))
            End Set
        End Property
    End Class

    ''' <summary>The font of a range, or of some characters of its first cell.</summary>
    Public Class Font
        Private ReadOnly mRange As Range
        Private ReadOnly mChars As Characters

        Friend Sub New(ByVal r As Range, ByVal chars As Characters)
            mRange = r
            mChars = chars
        End Sub

        Private Sub Apply(ByVal f As Action(Of IXLFontBase))
            If mChars IsNot Nothing Then
                mChars.Apply(f)
            Else
                mRange.SetStyle(Sub(s) f(s.Font))
            End If
        End Sub

        Private ReadOnly Property Current As IXLFontBase
            Get
                If mChars IsNot Nothing Then
                    Dim f As IXLFontBase = mChars.FirstFont()
                    If f IsNot Nothing Then Return f
                End If
                Return mRange.FirstStyle.Font
            End Get
        End Property

        Public Property Bold As Object
            Get
                Return Current.Bold
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.Bold = CBool(value))
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return Current.Italic
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.Italic = CBool(value))
            End Set
        End Property
        ''' <summary>2 (or "2") single, -4119 double, -4142 none; "1" is taken as none, as the code's callers expect.</summary>
        Public Property Underline As Object
            Get
                ' A double underline reads back as 2 here, whereas Excel returns -4119.
                Return If(Current.Underline = XLFontUnderlineValues.None, -4142, 2)
            End Get
            Set(ByVal value As Object)
                Dim u As XLFontUnderlineValues
                ' Only 2 and -4119 underline here. Excel's accounting styles (4, 5) and True,
                ' which Excel takes as a single underline, clear the underline instead.
                Select Case CInt(value)
                    Case 2 : u = XLFontUnderlineValues.Single
                    Case -4119 : u = XLFontUnderlineValues.Double
                    Case Else : u = XLFontUnderlineValues.None
                End Select
                Apply(Sub(f) f.Underline = u)
            End Set
        End Property
        Public Property Size As Object
            Get
                Return Current.FontSize
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.FontSize = CDbl(value))
            End Set
        End Property
        Public Property Name As Object
            Get
                Return Current.FontName
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.FontName = CStr(value))
            End Set
        End Property
        Public Property Color As Object
            Get
                Return Colors.FromXL(Current.FontColor, 0)
            End Get
            Set(ByVal value As Object)
                Dim c As XLColor = Colors.ToXL(value)
                Apply(Sub(f) f.FontColor = c)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                ' Always reads 0, and the setter ignores values outside 1 to 56 such as
                ' xlColorIndexAutomatic (-4105). Excel returns the font's palette index and resets
                ' to automatic colour for -4105.
                Return 0
            End Get
            Set(ByVal value As Object)
                If CInt(value) >= 1 AndAlso CInt(value) <= 56 Then Color = Colors.FromIndex(CInt(value))
            End Set
        End Property
        Public Property Superscript As Object
            Get
                Return Current.VerticalAlignment = XLFontVerticalTextAlignmentValues.Superscript
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.VerticalAlignment = If(CBool(value), XLFontVerticalTextAlignmentValues.Superscript, XLFontVerticalTextAlignmentValues.Baseline))
            End Set
        End Property
        Public Property Subscript As Object
            Get
                Return Current.VerticalAlignment = XLFontVerticalTextAlignmentValues.Subscript
            End Get
            Set(ByVal value As Object)
                Apply(Sub(f) f.VerticalAlignment = If(CBool(value), XLFontVerticalTextAlignmentValues.Subscript, XLFontVerticalTextAlignmentValues.Baseline))
            End Set
        End Property
        ''' <summary>Words of the style name, English or Chinese: 加粗/Bold, 倾斜/Italic, 常规/Regular.</summary>
        Public Property FontStyle As Object
            Get
                Return If(Current.Bold, "加粗", "常规") & If(Current.Italic, " 倾斜", "")
            End Get
            Set(ByVal value As Object)
                Dim s As String = CStr(value)
                Dim b As Boolean = s.Contains("加粗") OrElse s.IndexOf("Bold", StringComparison.OrdinalIgnoreCase) >= 0
                Dim i As Boolean = s.Contains("倾斜") OrElse s.IndexOf("Italic", StringComparison.OrdinalIgnoreCase) >= 0
                Apply(Sub(f)
                          f.Bold = b
                          f.Italic = i
                      End Sub)
            End Set
        End Property
    End Class

    ''' <summary>Characters(Start, Length) of a range's first cell: their font, as rich text, and their text.</summary>
    Public Class Characters
        Private ReadOnly mRange As Range
        Private ReadOnly mStart, mLength As Integer

        Friend Sub New(ByVal r As Range, ByVal start As Integer, ByVal length As Integer)
            mRange = r
            mStart = start
            mLength = length
        End Sub

        Private ReadOnly Property Cell As IXLCell
            Get
                Return mRange.Cell(mRange.Row, mRange.Column)
            End Get
        End Property

        Friend Sub Apply(ByVal f As Action(Of IXLFontBase))
            Dim c As IXLCell = Cell
            Dim text As String = c.GetString()
            If text = "" OrElse c.HasFormula Then Exit Sub
            Dim start As Integer = Math.Max(0, mStart - 1)
            If start >= text.Length Then Exit Sub
            Dim len As Integer = If(mLength < 0, text.Length - start, Math.Min(mLength, text.Length - start))
            If len <= 0 Then Exit Sub
            For Each part As IXLRichString In c.RichText.Substring(start, len)
                f(part)
            Next
            Application.Stamp += 1
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(mRange, Me)
            End Get
        End Property

        ''' <summary>The font of the first of these characters, where the cell holds rich text.</summary>
        Friend Function FirstFont() As IXLFontBase
            Dim c As IXLCell = Cell
            If Not c.HasRichText Then Return Nothing
            Dim pos As Integer = 0
            For Each part As IXLRichString In c.RichText
                If pos + part.Text.Length >= mStart Then Return part
                pos += part.Text.Length
            Next
            Return Nothing
        End Function

        Public Property Text As Object
            Get
                Dim s As String = Cell.GetString()
                Dim start As Integer = Math.Min(Math.Max(0, mStart - 1), s.Length)
                Return If(mLength < 0, s.Substring(start), s.Substring(start, Math.Min(mLength, s.Length - start)))
            End Get
            Set(ByVal value As Object)
                ' Replaces the whole cell's value, whereas Excel replaces only the characters from
                ' Start for Length.
                mRange.Value = value
            End Set
        End Property
    End Class

    Public Class Borders
        Implements IEnumerable
        Private ReadOnly mRange As Range
        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        ''' <summary>5 diagonal down, 6 up, 7 left, 8 top, 9 bottom (and the legacy 4), 10 right, 11 inside vertical,
        ''' 12 inside horizontal.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Border
            Get
                Return New Border(mRange, {CInt(Index)})
            End Get
        End Property

        Private ReadOnly Property All As Border
            Get
                Return New Border(mRange, {7, 8, 9, 10, 11, 12})
            End Get
        End Property

        Public Property LineStyle As Object
            Get
                Return All.LineStyle
            End Get
            Set(ByVal value As Object)
                All.LineStyle = value
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return All.Weight
            End Get
            Set(ByVal value As Object)
                All.Weight = value
            End Set
        End Property
        Public Property Color As Object
            Get
                Return All.Color
            End Get
            Set(ByVal value As Object)
                All.Color = value
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New Border() {Item(7), Item(8), Item(9), Item(10)}.GetEnumerator()
        End Function
    End Class

    Public Class Border
        Private ReadOnly mRange As Range
        Private ReadOnly mEdges() As Integer

        Friend Sub New(ByVal r As Range, ByVal edges() As Integer)
            mRange = r
            mEdges = edges
        End Sub

        ''' <summary>Sets one ClosedXML border side on the cells each edge index covers.</summary>
        Private Sub Apply(ByVal f As Action(Of IXLBorder, String))
            For Each a As Rect In mRange.Rects
                Dim ws As IXLWorksheet = mRange.Sheet.WS
                For Each e As Integer In mEdges
                    Select Case e
                        Case 7 : f(ws.Range(a.R1, a.C1, a.R2, a.C1).Style.Border, "L")
                        Case 8 : f(ws.Range(a.R1, a.C1, a.R1, a.C2).Style.Border, "T")
                        Case 9, 4 : f(ws.Range(a.R2, a.C1, a.R2, a.C2).Style.Border, "B")
                        Case 10 : f(ws.Range(a.R1, a.C2, a.R2, a.C2).Style.Border, "R")
                        Case 11 : If a.C2 > a.C1 Then f(ws.Range(a.R1, a.C1, a.R2, a.C2 - 1).Style.Border, "R")
                        Case 12 : If a.R2 > a.R1 Then f(ws.Range(a.R1, a.C1, a.R2 - 1, a.C2).Style.Border, "B")
                        Case 5 : f(ws.Range(a.R1, a.C1, a.R2, a.C2).Style.Border, "DD")
                        Case 6 : f(ws.Range(a.R1, a.C1, a.R2, a.C2).Style.Border, "DU")
                    End Select
                Next
            Next
            Application.Stamp += 1
        End Sub

        Private Shared Sub SetSide(ByVal b As IXLBorder, ByVal side As String, ByVal style As XLBorderStyleValues)
            Select Case side
                Case "L" : b.LeftBorder = style
                Case "T" : b.TopBorder = style
                Case "B" : b.BottomBorder = style
                Case "R" : b.RightBorder = style
                Case Else
                    b.DiagonalBorder = style
                    If side = "DD" Then b.DiagonalDown = style <> XLBorderStyleValues.None Else b.DiagonalUp = style <> XLBorderStyleValues.None
            End Select
        End Sub

        Private Shared Function SideStyle(ByVal b As IXLBorder, ByVal side As String) As XLBorderStyleValues
            Select Case side
                Case "L" : Return b.LeftBorder
                Case "T" : Return b.TopBorder
                Case "R" : Return b.RightBorder
                Case "B" : Return b.BottomBorder
                Case Else : Return b.DiagonalBorder
            End Select
        End Function

        Private Function Side() As String
            Select Case mEdges(0)
                Case 7 : Return "L"
                Case 8 : Return "T"
                Case 10, 11 : Return "R"
                Case 5, 6 : Return "D"
                Case Else : Return "B"
            End Select
        End Function

        ''' <summary>1 continuous, -4115 dash, -4118 dot, -4119 double; -4142 and 0 remove the line.</summary>
        Public Property LineStyle As Object
            Get
                Dim s As XLBorderStyleValues = SideStyle(mRange.FirstStyle.Border, Side())
                ' Any line reads back as 1 (continuous) here. Excel returns the actual style, such
                ' as -4115 for dashed or -4119 for double.
                Return If(s = XLBorderStyleValues.None, -4142, 1)
            End Get
            Set(ByVal value As Object)
                Dim st As XLBorderStyleValues
                Select Case CInt(value)
                    ' Excel's other styles, such as xlDashDot (4) or xlDashDotDot (5), remove the
                    ' line here instead of drawing it.
                    Case 1 : st = XLBorderStyleValues.Thin
                    Case -4115 : st = XLBorderStyleValues.Dashed
                    Case -4118 : st = XLBorderStyleValues.Dotted
                    Case -4119 : st = XLBorderStyleValues.Double
                    Case Else : st = XLBorderStyleValues.None
                End Select
                Apply(Sub(b, s) SetSide(b, s, st))
            End Set
        End Property

        ''' <summary>1 hairline, 2 thin, -4138 medium, 4 thick.</summary>
        Public Property Weight As Object
            Get
                Select Case SideStyle(mRange.FirstStyle.Border, Side())
                    Case XLBorderStyleValues.Hair : Return 1
                    Case XLBorderStyleValues.Medium : Return -4138
                    Case XLBorderStyleValues.Thick : Return 4
                    Case Else : Return 2
                End Select
            End Get
            Set(ByVal value As Object)
                Dim st As XLBorderStyleValues
                Select Case CInt(value)
                    Case 1 : st = XLBorderStyleValues.Hair
                    Case -4138 : st = XLBorderStyleValues.Medium
                    Case 4 : st = XLBorderStyleValues.Thick
                    Case Else : st = XLBorderStyleValues.Thin
                End Select
                ' Weight replaces the whole ClosedXML border style, so a dashed, dotted or double
                ' line becomes a solid one of that weight, whereas Excel keeps the line style it
                ' has.
                Apply(Sub(b, s) SetSide(b, s, st))
            End Set
        End Property

        Public Property Color As Object
            Get
                ' Always reads 0 here, while Excel returns the border's colour.
                Return 0
            End Get
            Set(ByVal value As Object)
                Dim c As XLColor = Colors.ToXL(value)
                Apply(Sub(b, s)
                          Select Case s
                              Case "L" : b.LeftBorderColor = c
                              Case "T" : b.TopBorderColor = c
                              Case "R" : b.RightBorderColor = c
                              Case "B" : b.BottomBorderColor = c
                              Case Else : b.DiagonalBorderColor = c
                          End Select
                      End Sub)
            End Set
        End Property
    End Class

End Namespace
