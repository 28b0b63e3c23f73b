' Stand-in for Excel's Workbooks, Workbook, Sheets, Worksheet and Window(s): an in-memory model whose cells,
' files and formulas are ClosedXML's. Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Workbooks
        Implements IEnumerable
        Friend ReadOnly App As Application
        Friend ReadOnly List As New List(Of Workbook)
        Friend Active As Workbook
        Private mNew As Integer

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        ''' <summary>Open workbooks, without add-ins (an add-in is only found by name).</summary>
        Private ReadOnly Property Visible As List(Of Workbook)
            Get
                Return List.Where(Function(b) Not b.IsAddin).ToList()
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Visible.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim b As Workbook = List.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If b Is Nothing Then Throw New IndexOutOfRangeException("下标越界")
                    Return b
                End If
                Return Visible(CInt(Index) - 1)
            End Get
        End Property

        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            ' Template is ignored, so this always gives a blank one-sheet workbook, while Excel
            ' uses it to open a template file or make a workbook holding one sheet of the given
            ' type.
            mNew += 1
            Dim xl As New XLWorkbook()
            xl.PageOptions.PaperSize = XLPaperSize.A4Paper
            xl.PageOptions.Margins.SetLeft(0.7).SetRight(0.7).SetTop(0.75).SetBottom(0.75).SetHeader(0.3).SetFooter(0.3)
            xl.AddWorksheet("Sheet1")
            Dim b As New Workbook(App, xl, "工作簿" & mNew, "")
            Register(b)
            Return b
        End Function

        ''' <summary>Opens .xlsx/.xlsm/.xla (ClosedXML) and .csv/.txt (one sheet); a missing file raises 1004.</summary>
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
            ' UpdateLinks and ReadOnly are ignored, whereas Excel honours them, opening the file
            ' read-only when asked.
            Dim full As String = IO.Path.GetFullPath(Filename.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Dim name As String = IO.Path.GetFileName(full)
            Dim already As Workbook = List.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If already IsNot Nothing Then
                If Not already.IsAddin Then already.Activate()
                Return already
            End If
            If Not IO.File.Exists(full) Then Throw Application.ExcelError("找不到'" & Filename & "'。请检查文件名的拼写，并验证文件位置是否正确。")
            Dim xl As XLWorkbook
            Dim ext As String = IO.Path.GetExtension(full).ToLowerInvariant()
            If ext = ".csv" OrElse ext = ".txt" Then
                xl = New XLWorkbook()
                Dim ws As IXLWorksheet = xl.AddWorksheet(Left(IO.Path.GetFileNameWithoutExtension(full), 31))
                Dim lines() As String = IO.File.ReadAllLines(full)
                For r As Integer = 0 To lines.Length - 1
                    ' Fields are split on every comma or tab with no handling of quotes, while
                    ' Excel keeps a quoted field that contains commas as one cell.
                    Dim parts() As String = lines(r).Split(If(ext = ".csv", ","c, ControlChars.Tab))
                    For c As Integer = 0 To parts.Length - 1
                        If parts(c) <> "" Then Range.WriteCell(ws.Cell(r + 1, c + 1), parts(c))
                    Next
                Next
            Else
                ' ClosedXML reads from its stream again when saving, so the stream stays open with the workbook.
                xl = New XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(full)))
            End If
            Dim b As New Workbook(App, xl, name, full)
            b.IsAddin = ext = ".xla" OrElse ext = ".xlam"
            Register(b)
            Return b
        End Function

        Private Sub Register(ByVal b As Workbook)
            List.Add(b)
            If Not b.IsAddin Then
                Active = b
                App.RaiseOpen(b)
            End If
            Application.Stamp += 1
        End Sub

        Friend Sub Remove(ByVal b As Workbook)
            List.Remove(b)
            If Active Is b Then Active = Visible.LastOrDefault()
            Application.Stamp += 1
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Visible.GetEnumerator()
        End Function
    End Class

    Partial Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly XL As XLWorkbook
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Friend ActiveSht As Worksheet
        Friend IsAddin As Boolean
        Friend FilePath As String
        Friend ReadOnly Win As Window
        Public Property Name As String
        Public Property Saved As Boolean = True

        Friend Sub New(ByVal app As Application, ByVal xl As XLWorkbook, ByVal name As String, ByVal path As String)
            Me.App = app
            Me.XL = xl
            Me.Name = name
            FilePath = path
            For Each ws As IXLWorksheet In xl.Worksheets
                SheetList.Add(New Worksheet(Me, ws))
            Next
            ActiveSht = SheetList.FirstOrDefault(Function(s) s.WS.TabActive)
            If ActiveSht Is Nothing Then ActiveSht = SheetList(0)
            Win = New Window(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return App
            End Get
        End Property
        Public ReadOnly Property Parent As Application
            Get
                Return App
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return If(FilePath = "", Name, FilePath)
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return If(FilePath = "", "", IO.Path.GetDirectoryName(FilePath))
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me, SheetList)
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveSht
            End Get
        End Property
        Public ReadOnly Property Windows(Optional ByVal Index As Object = Nothing) As Object
            Get
                If Index Is Nothing Then Return New WindowList(App, Me)
                ' Index is ignored and the workbook's single window is returned, whereas Excel may
                ' hold several windows per workbook.
                Return Win
            End Get
        End Property
        Public ReadOnly Property MultiUserEditing As Boolean
            Get
                ' Fixed at False, while Excel gives True for a workbook open as shared.
                Return False
            End Get
        End Property

        Friend Sub Reorder()
            For i As Integer = 0 To SheetList.Count - 1
                SheetList(i).WS.Position = i + 1
            Next
            Saved = False
            Application.Stamp += 1
        End Sub

        Public Sub Activate()
            If IsAddin Then Exit Sub
            App.Workbooks.Active = Me
            Application.Stamp += 1
        End Sub

        Public Sub Save()
            If FilePath = "" Then
                SaveAs(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Name & ".xlsx"))
            Else
                WriteTo(FilePath)
            End If
        End Sub

        ''' <summary>FileFormat 56 (.xls) cannot be written here: the .xlsx content is saved under the chosen name.</summary>
        Public Sub SaveAs(ByVal Filename As Object, Optional ByVal FileFormat As Object = Nothing)
            Dim full As String = IO.Path.GetFullPath(CStr(Filename).Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' Beyond adding .xls for 56, FileFormat is ignored and WriteTo picks the format from
            ' the extension, whereas Excel writes the format FileFormat names.
            If IO.Path.GetExtension(full) = "" Then full &= If(Val(FileFormat) = 56, ".xls", ".xlsx")
            WriteTo(full)
            FilePath = full
            Name = IO.Path.GetFileName(full)
            Application.Stamp += 1
        End Sub

        Private Sub WriteTo(ByVal full As String)
            Dim ext As String = IO.Path.GetExtension(full).ToLowerInvariant()
            If ext = ".csv" OrElse ext = ".txt" Then
                Dim sep As String = If(ext = ".csv", ",", vbTab)
                Dim ws As Worksheet = ActiveSht
                Dim lines As New List(Of String)
                Dim used As IXLRange = ws.WS.RangeUsed()
                If used IsNot Nothing Then
                    For r As Integer = 1 To used.RangeAddress.LastAddress.RowNumber
                        Dim cells As New List(Of String)
                        For c As Integer = 1 To used.RangeAddress.LastAddress.ColumnNumber
                            ' Values are joined without quoting, so a cell text holding the
                            ' separator splits into extra fields, while Excel quotes such fields.
                            cells.Add(ws.WS.Cell(r, c).GetFormattedString())
                        Next
                        lines.Add(String.Join(sep, cells))
                    Next
                End If
                IO.File.WriteAllLines(full, lines)
            Else
                ActiveSht.WS.SetTabActive()
                SheetList.ForEach(Sub(s) s.StoreSelection())
                Using fs As New IO.FileStream(full, IO.FileMode.Create)
                    XL.SaveAs(fs)
                End Using
            End If
            Saved = True
        End Sub

        ''' <summary>Without SaveChanges, a changed workbook asks whether to save while DisplayAlerts is on.</summary>
        Public Property RemovePersonalInformation As Boolean

        ''' <summary>Writes a copy to Filename; the workbook keeps its own name and path.</summary>
        Public Sub SaveCopyAs(ByVal Filename As Object)
            Dim wasSaved As Boolean = Saved
            WriteTo(IO.Path.GetFullPath(CStr(Filename).Replace("\"c, IO.Path.DirectorySeparatorChar)))
            Saved = wasSaved
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing)
            ' Filename is ignored, whereas Excel saves an unsaved workbook under it when changes
            ' are saved.
            If Range.None(SaveChanges) Then
                If Not Saved AndAlso App.DisplayAlerts AndAlso Not IsAddin Then
                    Select Case MsgBox("是否保存对'" & Name & "'的更改?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, "Microsoft Excel")
                        Case MsgBoxResult.Yes : Save()
                        Case MsgBoxResult.Cancel : Exit Sub
                    End Select
                End If
            ElseIf CBool(SaveChanges) Then
                Save()
            End If
            App.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Friend ReadOnly Book As Workbook
        Friend ReadOnly List As List(Of Worksheet)

        Friend Sub New(ByVal book As Workbook, ByVal list As List(Of Worksheet))
            Me.Book = book
            Me.List = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim s As Worksheet = List.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If s Is Nothing Then Throw New IndexOutOfRangeException("下标越界")
                    Return s
                End If
                Return List(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Adds Count sheets before Before or after After (default: before the active sheet) and activates the last.</summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
            ' Type is ignored, so only worksheets are added, while Excel can add a chart sheet
            ' with xlChart.
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim pos As Integer
            If After IsNot Nothing Then
                pos = Book.SheetList.IndexOf(After) + 1
            ElseIf Before IsNot Nothing Then
                pos = Book.SheetList.IndexOf(Before)
            Else
                pos = Book.SheetList.IndexOf(Book.ActiveSht)
            End If
            Dim last As Worksheet = Nothing
            For i As Integer = 1 To n
                Dim k As Integer = Book.SheetList.Count + 1
                Do While Book.SheetList.Any(Function(s) String.Equals(s.Name, "Sheet" & k, StringComparison.OrdinalIgnoreCase))
                    k += 1
                Loop
                last = New Worksheet(Book, Book.XL.AddWorksheet("Sheet" & k))
                Book.SheetList.Insert(pos, last)
                pos += 1
            Next
            Book.Reorder()
            last.Activate()
            Return last
        End Function

        Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            Worksheet.CopySheets(List.ToList(), Before, After)
        End Sub

        ''' <summary>The page breaks of the grouped sheets: Add puts the break on each of them.</summary>
        Public ReadOnly Property HPageBreaks As GroupPageBreaks
            Get
                Return New GroupPageBreaks(List.ToList())
            End Get
        End Property

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            ' Replace is ignored; the group becomes exactly these sheets, whereas Excel with
            ' Replace False adds them to the current selection.
            Book.Win.Selected = List.ToList()
            List(0).Activate()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Window
        Friend ReadOnly Book As Workbook
        Friend Selected As List(Of Worksheet)
        Private mVisible As Boolean = True

        ''' <summary>Hiding the active workbook's window activates the last other workbook whose window shows.</summary>
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Dim books As Workbooks = Book.App.Workbooks
                If Not value AndAlso books.Active Is Book Then
                    Dim other As Workbook = books.List.LastOrDefault(Function(b) b IsNot Book AndAlso Not b.IsAddin AndAlso b.Win.Visible)
                    If other IsNot Nothing Then books.Active = other
                End If
                Application.Stamp += 1
            End Set
        End Property
        Public Property View As Object = XlWindowView.xlNormalView
        Public Property ScrollRow As Integer = 1
        Public Property ScrollColumn As Integer = 1
        Public Property DisplayGridlines As Boolean = True

        Friend Sub New(ByVal book As Workbook)
            Me.Book = book
        End Sub

        Public ReadOnly Property Caption As String
            Get
                ' Read-only and equal to the workbook name here, while Excel lets Caption be set
                ' to other text.
                Return Book.Name
            End Get
        End Property

        ''' <summary>The grouped sheets; the active sheet alone unless several were selected.</summary>
        Public ReadOnly Property SelectedSheets As Sheets
            Get
                If Selected Is Nothing OrElse Not Selected.Contains(Book.ActiveSht) OrElse Selected.Any(Function(s) Not Book.SheetList.Contains(s)) Then
                    Selected = New List(Of Worksheet) From {Book.ActiveSht}
                End If
                Return New Sheets(Book, Selected)
            End Get
        End Property

        Public Sub Activate()
            Book.Activate()
        End Sub

        ''' <summary>The host window's screen rectangle of a cell (row, column), set by the host.</summary>
        Public Shared CellScreenRect As Func(Of Integer, Integer, System.Drawing.Rectangle)

        ''' <summary>The screen pixel of a horizontal sheet position in points (0 is the left edge of column A).</summary>
        Public Function PointsToScreenPixelsX(ByVal Points As Double) As Integer
            Dim c As Integer = 1, x As Double = 0
            Do While c < Worksheet.MaxCol AndAlso x + Range.ColumnPoints(Book.ActiveSht.WS, c) <= Points
                x += Range.ColumnPoints(Book.ActiveSht.WS, c)
                c += 1
            Loop
            Dim r As System.Drawing.Rectangle = CellScreenRect(1, c)
            Dim w As Double = Range.ColumnPoints(Book.ActiveSht.WS, c)
            Return r.X + CInt(If(w > 0, (Points - x) / w * r.Width, 0))
        End Function

        ''' <summary>The screen pixel of a vertical sheet position in points (0 is the top edge of row 1).</summary>
        Public Function PointsToScreenPixelsY(ByVal Points As Double) As Integer
            Dim rw As Integer = 1, y As Double = 0
            Do While rw < Worksheet.MaxRow AndAlso y + Range.RowPoints(Book.ActiveSht.WS, rw) <= Points
                y += Range.RowPoints(Book.ActiveSht.WS, rw)
                rw += 1
            Loop
            Dim r As System.Drawing.Rectangle = CellScreenRect(rw, 1)
            Dim h As Double = Range.RowPoints(Book.ActiveSht.WS, rw)
            Return r.Y + CInt(If(h > 0, (Points - y) / h * r.Height, 0))
        End Function
    End Class

    Public Class WindowList
        Implements IEnumerable
        Private ReadOnly mItems As List(Of Window)

        Friend Sub New(ByVal app As Application, Optional ByVal book As Workbook = Nothing)
            If book Is Nothing Then
                mItems = app.Workbooks.List.Where(Function(b) Not b.IsAddin).Select(Function(b) b.Win).ToList()
            Else
                mItems = New List(Of Window) From {book.Win}
            End If
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Window
            Get
                If TypeOf Index Is String Then Return mItems.First(Function(w) w.Caption = CStr(Index))
                Return mItems(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

End Namespace
