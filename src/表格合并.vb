''' <summary>
''' Form that lists the sheets of one or more Excel workbooks and merges the ticked ones into a new
''' workbook. Each loader fills L1 with one blue row per workbook followed by its sheets as rows
''' indented by eight spaces, with the book name, and for books read from disk the file path, in
''' hidden columns. Each loader also fills L2 with every distinct sheet name. Sheets are ticked by
''' name through L2, by position through ShtCom, or all at once, and the merge button reads only
''' ticked indented rows. Sheet mode stacks rows into the first sheet of the new workbook, with the
''' source in column A, while book mode copies each sheet whole under a generated name.
''' </summary>
Public Class 表格合并
    ''' <summary>
    ''' Original Top of the two option group boxes; the radio handlers write them back crosswise to
    ''' swap which group sits in the upper position.
    ''' </summary>
    Dim Group1_Top&, Group2_Top&
    Private Sub 表格合并_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns must exist before LoadList adds subitems; with no argument the list starts from
        ' the active workbook.
        Call InitializationListView()
        Call LoadList()
    End Sub
    Sub InitializationListView()
        With Me.L1
            .HeaderStyle = ColumnHeaderStyle.None
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            ' Only column 0 is visible; columns 1 to 4 have zero width and hold data, so
            ' SubItems(1) is the book name, SubItems(2) the file path, SubItems(3) a blank and
            ' SubItems(4) the sort key passed to clsListviewSorter as column 4.
            .Columns.Add("表格名称", 400, HorizontalAlignment.Center)
            .Columns.Add("工作薄名称", 0, HorizontalAlignment.Center)
            .Columns.Add("表格名称", 0, HorizontalAlignment.Center)
            .Columns.Add("文件路径", 0, HorizontalAlignment.Center)
            .Columns.Add("排序", 0, HorizontalAlignment.Center)
        End With
        With Me.L2
            .HeaderStyle = ColumnHeaderStyle.None
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            .Columns.Add("表格名称", 400, HorizontalAlignment.Center)
        End With
        ' Indexes 0 to 255 hold 1 to 256, one shared list for all three combos; StartCom defaults
        ' to 2 (later sheets skip one header row) and EndCom to 1 (read to the last used row).
        Dim tmparr()
        ReDim tmparr(255)
        Dim Index%
        For Index = 0 To 255
            tmparr(Index) = Index + 1
        Next
        With Me.ShtCom
            .Items.AddRange(tmparr)
        End With
        With Me.StartCom
            .Items.AddRange(tmparr)
            .Text = 2
        End With
        With Me.EndCom
            .Items.AddRange(tmparr)
            .Text = 1
        End With
        ' The Tops are captured before ShtRaButton is checked, because checking it fires
        ' ShtRaButton_CheckedChanged, which writes these values back to the groups.
        Group1_Top = Me.mergeGroup1.Top
        Group2_Top = Me.mergeGroup2.Top
        Me.ShtRaButton.Checked = True
    End Sub
    ''' <summary>
    ''' mType is the TabControl1 tab index; any value outside 0 to 3 leaves both lists untouched.
    ''' </summary>
    Sub LoadList(Optional ByVal mType As Byte = 0)
        Select Case mType
            Case 0 '当前表格
                LoadActiveBook()
            Case 1 '已打开的表格
                LoadOpenBook()
            Case 2 '文件夹中的表格 
                LoadFolderBook()
            Case 3 '增添的表格
                Call LoadSelectBook()
        End Select
    End Sub
    ''' <summary>
    ''' Every path is prefixed with Chr(10) and Mid drops the first one, so picking a and b gives
    ''' "a" &amp; Chr(10) &amp; "b"; a cancelled dialog gives an empty string.
    ''' </summary>
    Function SelectFile() As String
        Dim fd As Microsoft.Office.Core.FileDialog, i As Long, tmpstr As String
        fd = xlApp.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFilePicker)
        With fd
            .AllowMultiSelect = True
            .Filters.Clear()
            .Filters.Add("支持的文件", "*.xls;*.xlsx;*.xlw;*.csv;*.txt;*.ini")
            .Show()
        End With
        tmpstr = ""
        For i = 1 To fd.SelectedItems.Count
            tmpstr = tmpstr & (Chr(10)) & "" & (fd.SelectedItems(i))
        Next
        SelectFile = Mid(tmpstr, 2, Len(tmpstr))
        fd = Nothing
    End Function
    ''' <summary>
    ''' Chosen files are opened with hidden windows, listed, and closed unsaved; their sheet rows
    ''' keep the full path so the merge can reopen them.
    ''' </summary>
    Sub LoadSelectBook()
        Dim wsh As ListViewItem, s As Object, wb As Object, ShtArr, SheetCollection As Object, BookStr$, ShtStr$, ShtName$

        s = CreateObject("scripting.dictionary")
        BookStr = SelectFile()
        ' A cancel returns before L1 is cleared, so the previous list stays.
        If BookStr = "" Then Exit Sub
        ShtArr = Split(BookStr, Chr(10))
        With Me.L1
            .Items.Clear()
            xlApp.DisplayAlerts = False
            xlApp.ScreenUpdating = False
            Dim i%
            For i = 0 To UBound(ShtArr)
                BookStr = ShtArr(i)
                wb = xlApp.Workbooks.Open(BookStr)
                wb.Windows(1).Visible = False
                ShtStr = wb.Name
                wsh = .Items.Add(ShtStr)
                wsh.ForeColor = Color.Blue
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add(ShtStr)
                wsh = Nothing
                For Each SheetCollection In wb.Sheets
                    ShtName = SheetCollection.Name
                    ' The dictionary is used only for its keys, so a sheet name found in several
                    ' books becomes one L2 entry, in first-seen order.
                    s(ShtName) = 0
                    wsh = .Items.Add(Space(8) & SheetCollection.Name)
                    wsh.SubItems.Add(ShtStr)
                    wsh.SubItems.Add(BookStr)
                    wsh.SubItems.Add("")
                    wsh.SubItems.Add(ShtStr)
                    wsh = Nothing
                Next
                ' Closing is safe for the merge because the path in SubItems(2) is enough to
                ' reopen the book.
                wb.Close(False)
            Next
            xlApp.DisplayAlerts = True
            xlApp.ScreenUpdating = True
        End With
        Call LoadShtName(Join(s.Keys, Chr(10)))
    End Sub
    ''' <summary>
    ''' Lists only the active workbook; its sheet rows get an empty path, so the merge finds the
    ''' book by name among open workbooks instead of opening a file.
    ''' </summary>
    Sub LoadActiveBook()
        Dim bk, sht, s As Object, wsh As ListViewItem
        s = CreateObject("scripting.dictionary")
        If xlApp.Workbooks.Count = 0 Then
            ' With no workbook open, L1 and L2 keep their previous contents.
            Call Msgboxa("请先打开一个表格", 1)
            Exit Sub
        End If
        bk = xlApp.ActiveWorkbook
        Dim BkName$, ShtName$
        BkName = bk.Name
        With Me.L1
            .Items.Clear()
            wsh = .Items.Add(BkName)
            wsh.SubItems.Add("")
            wsh.SubItems.Add("")
            wsh.SubItems.Add("")
            wsh.SubItems.Add(BkName)
            wsh.ForeColor = Color.Blue
            wsh = Nothing
            For Each sht In bk.Sheets
                ShtName = sht.Name
                s(ShtName) = 0
                wsh = .Items.Add(Space(8) & ShtName)
                wsh.SubItems.Add(BkName)
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add(BkName)
                wsh = Nothing
            Next
        End With
        Call LoadShtName(Join(s.Keys, Chr(10)))
    End Sub
    ''' <summary>
    ''' Lists every open workbook; as with the active book, sheet rows carry no path and are
    ''' resolved by name at merge time.
    ''' </summary>
    Sub LoadOpenBook()
        Dim d, bk, sht, s As Object, wsh As ListViewItem
        s = CreateObject("scripting.dictionary")
        Dim BkName$, ShtName$

        d = xlApp.Workbooks
        With Me.L1
            .Items.Clear()
            For Each bk In d
                BkName = bk.Name
                wsh = .Items.Add(BkName)
                wsh.ForeColor = Color.Blue
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add(BkName)
                wsh = Nothing
                For Each sht In bk.Sheets
                    ShtName = sht.Name
                    s(ShtName) = 0
                    wsh = .Items.Add(Space(8) & sht.Name)
                    wsh.SubItems.Add(BkName)
                    wsh.SubItems.Add("")
                    wsh.SubItems.Add("")
                    wsh.SubItems.Add(BkName)
                    wsh = Nothing
                Next
            Next
        End With

        Call LoadShtName(Join(s.Keys, Chr(10)))
    End Sub
    Sub LoadFolderBook()
        Dim wb, arrfile, sht, s As Object
        s = CreateObject("scripting.dictionary")
        ' TopMost is dropped while the folder dialog is up so the form does not cover it, then
        ' restored.
        Me.TopMost = False
        Dim DirectoryPath$, ExFile$
        DirectoryPath = getFolderPath("请选择要汇总的表格所在文件夹")
        Me.TopMost = True
        If DirectoryPath = "" Then Exit Sub
        ' The returned file list is split on Chr(10), one path per element, the same format
        ' SelectFile produces.
        ExFile = GetFolderListToStr(DirectoryPath, "[.](xls|csv|.xlsx)", -1, -1)
        If ExFile = "" Then
            Call Msgboxa("在提供的文件夹路径中未找到表格", 1)
            Exit Sub
        End If

        arrfile = Split(ExFile, Chr(10))
        With Me.L1
            .Items.Clear()
            xlApp.DisplayAlerts = False
            xlApp.ScreenUpdating = False
            Dim wsh As ListViewItem, i%, BookStr$, ShtName$, ShtStr$
            For i = 0 To UBound(arrfile)
                BookStr = arrfile(i)
                wb = xlApp.Workbooks.Open(BookStr)
                wb.Windows(1).Visible = False
                ShtStr = wb.Name
                wsh = .Items.Add(ShtStr)
                wsh.ForeColor = Color.Blue
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add("")
                wsh.SubItems.Add(ShtStr)
                wsh = Nothing
                For Each sht In wb.Sheets
                    ShtName = sht.Name
                    s(ShtName) = 0
                    wsh = .Items.Add(Space(8) & sht.Name)
                    wsh.SubItems.Add(ShtStr)
                    wsh.SubItems.Add(BookStr)
                    wsh.SubItems.Add("")
                    wsh.SubItems.Add(ShtStr)
                    wsh = Nothing
                Next
                wb.Close(False)
            Next
            xlApp.DisplayAlerts = True
            xlApp.ScreenUpdating = True
        End With
        Call LoadShtName(Join(s.Keys, Chr(10)))
    End Sub
    ''' <summary>
    ''' ShtName is a Chr(10)-joined list; only indented sheet rows are touched, and a row is ticked
    ''' and red when its trimmed text is in the list, otherwise unticked and black.
    ''' </summary>
    Private Sub SelectListFromName(ByVal ShtName$)
        If Me.L1.Items.Count = 0 Then Exit Sub
        Dim s, i%, Str$, arr
        s = CreateObject("scripting.dictionary")
        arr = Split(ShtName, Chr(10))
        For i = 0 To UBound(arr)
            s(arr(i)) = 0
        Next
        With Me.L1
            For i = 0 To .Items.Count - 1
                With .Items.Item(i)
                    Str = .Text
                    If Str Like Space(8) & "*" Then
                        Str = Trim(Str)
                        If s.Exists(Str) = True Then
                            .Checked = True
                            .ForeColor = Color.Red
                        Else
                            .ForeColor = Color.Black
                            .Checked = False
                        End If
                    End If
                End With
            Next
        End With
    End Sub
    ''' <summary>
    ''' Index counts sheet rows within one book and resets on each book row, so mIndex 2 ticks the
    ''' second sheet of every book; with books A(x, y) and B(z), only y is ticked.
    ''' </summary>
    Private Sub SelectListFromIndex(ByVal mIndex%)
        Dim Str$, i%, Index%
        If Me.L1.Items.Count = 0 Then Exit Sub
        With Me.L1
            For i = 0 To .Items.Count - 1
                With .Items.Item(i)
                    Str = .Text
                    If Str Like Space(8) & "*" Then
                        Index = Index + 1
                        If Index = mIndex Then
                            .Checked = True
                            .ForeColor = Color.Red
                        Else
                            .ForeColor = Color.Black
                            .Checked = False
                        End If
                    Else
                        Index = 0
                    End If
                End With
            Next
        End With
    End Sub
    Private Sub Form_Unload(ByVal Cancel As Integer)
        xlApp = Nothing
    End Sub
    Private Sub Sort_Check_Click()
    End Sub
    ''' <summary>
    ''' Rebuilds L2 with one row per Chr(10)-separated name.
    ''' </summary>
    Sub LoadShtName(ByVal mList$)
        Dim arr, i%
        arr = Split(mList, Chr(10))
        With Me.L2
            .Items.Clear()
            For i = 0 To UBound(arr)
                .Items.Add(arr(i))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Book rows are skipped, so only sheet rows change tick and colour.
    ''' </summary>
    Sub SelectAllToList(ByVal mCheck As Boolean)
        Dim i%, Str$
        With Me.L1
            For i = 0 To .Items.Count - 1
                With .Items.Item(i)
                    Str = .Text
                    If Str Like Space(8) & "*" Then
                        .Checked = mCheck
                        If mCheck Then
                            .Checked = True
                            .ForeColor = Color.Red
                        Else
                            .ForeColor = Color.Black
                            .Checked = False
                        End If
                    End If
                End With
            Next
        End With
    End Sub
    ''' <summary>
    ''' Stacks the ticked sheets' rows into the first sheet of a new workbook, one below another,
    ''' with the source book and sheet in column A.
    ''' </summary>
    Sub 合并表格()
        On Error GoTo ErrUeserndFunc
        Dim TopRow As Long, EndRow As Long, j As Boolean, Xlrange As Object, RowNumber$, TmpStr$, arr
        ' Val returns 0 for text that is not a number, which triggers the reset below.
        TopRow = Val(Me.StartCom.Text)
        ' This EndRow only guards against 0; each sheet's end row is recomputed from EndCom inside
        ' the loop.
        EndRow = Val(Me.EndCom.Text)
        RowNumber = ""
        If TopRow = 0 Or EndRow = 0 Then
            Call Msgboxa("起始行或结束行必须是大于0的数字", 1)
            Me.StartCom.Text = 2
            Me.EndCom.Text = 1
            Exit Sub
        End If
        Dim NewWorkbook As Object, Xlsht As Object, Arrto As Object, IsOpen As Boolean, ArrCol%, Bookurl$
        Dim ThisNumber As Long
        Dim Bnumber1 As Long, i%
        With Me.L1
            If .Items.Count = 0 Then
                Call Msgboxa("列表中没数据", 1)
                Exit Sub
            End If
            ' Created before the loop so every sheet appends to it; if no sheet row is ticked it
            ' is closed unsaved at the end.
            NewWorkbook = xlApp.Workbooks.Add()
            For i = 0 To .Items.Count - 1
                ' Book rows have an empty SubItems(1), so only ticked sheet rows pass.
                If .Items.Item(i).Checked = True And .Items.Item(i).SubItems(1).Text <> "" Then
                    RowNumber = .Items.Item(i).SubItems(1).Text '工作薄名称
                    TmpStr = Replace(.Items.Item(i).Text, Space(8), "") '工作表名称
                    Bookurl = .Items.Item(i).SubItems(2).Text  '工作薄路径
                    '开始
                    If j = False Then
                        ' The first ticked sheet is read from row 1 so its header is kept; later
                        ' sheets start at TopRow, e.g. row 2 skips one header row each.
                        j = True
                        ThisNumber = 1
                    Else
                        ThisNumber = TopRow
                    End If
                    ' A sheet whose used range is a single cell is taken as empty and filling
                    ' starts at row 1; otherwise Find with xlByRows (1) and xlPrevious (2) returns
                    ' the last row holding anything, and filling starts one row below it.
                    If NewWorkbook.Sheets(1).UsedRange.Count = 1 Then
                        Bnumber1 = 1
                    Else
                        Bnumber1 = NewWorkbook.Sheets(1).Cells.Find("*", , , , 1, 2).Row + 1
                    End If
                    ' Only rows loaded from files carry a path with a backslash; that book was
                    ' closed after listing, so it is reopened read-only here.
                    If InStr(Bookurl, "\") > 0 Then
                        xlApp.Workbooks.Open(Bookurl, , True) ' '''''''''关键用于打开非当前目录中的表格'''''''''''''''''''''''''''
                        IsOpen = True
                    End If
                    ' Workbooks is indexed by book name, which works both for books already open
                    ' and for the one just reopened.
                    Xlsht = xlApp.Workbooks(RowNumber).Sheets(TmpStr)
                    With Xlsht
                        If .UsedRange.Count = 1 Then GoTo ContinueF
                        Arrto = .UsedRange.value
                        ' EndRow is the row count of the used range less 至倒数 N, plus 1, so each
                        ' sheet is read down to N - 1 rows above its last used row. A sheet with no
                        ' row left between the two is skipped like an empty one.
                        EndRow = UBound(Arrto) - Val(Me.EndCom.Text) + 1
                        If EndRow < ThisNumber Then GoTo ContinueF
                        ' Column count of the used range, used as the right edge of the block to
                        ' copy.
                        ArrCol = UBound(Arrto, 2)
                        ' Turning AutoFilter off shows filtered-out rows, so the copy or read
                        ' includes them.
                        If (.FilterMode = True) Then .Cells.AutoFilter()
                        ' Column A gets "book|sheet" on as many rows as are copied. For
                        ' example, rows 2 to 11 at Bnumber1 = 5 fill A5:A14. Data goes from column B.
                        NewWorkbook.Sheets(1).Cells(Bnumber1, 1).Resize(EndRow - ThisNumber + 1).Value = RowNumber & "|" & TmpStr
                        '读取
                        If Reserved_Check.Checked = True Then
                            ' Range.Copy brings formats and formulas along, pasting from column B
                            ' at the append row.
                            .Range(.Cells(ThisNumber, 1), .Cells(EndRow, ArrCol)).Copy(NewWorkbook.Sheets(1).Cells(Bnumber1, 2))
                        Else
                            ' Values only: the block is read as a 2-D array and written back in
                            ' one assignment, e.g. rows 2 to 11 by 5 columns give a 10 by 5 array
                            ' written to B at Bnumber1.
                            Xlrange = .Range(.Cells(ThisNumber, 1), .Cells(EndRow, ArrCol))
                            arr = Xlrange.Value
                            ' EndRow is reused as the array row count here; it is recomputed from
                            ' EndCom for the next sheet, so this does not carry over.
                            EndRow = UBound(arr)
                            ArrCol = UBound(arr, 2)
                            NewWorkbook.Activate()
                            NewWorkbook.Sheets(1).Cells(Bnumber1, 2).Resize(EndRow, ArrCol) = arr
                        End If
                        ' Written after each sheet; the first sheet starts at row 1, so its label
                        ' in A1 is replaced by this column title.
                        NewWorkbook.Sheets(1).Cells(1, 1) = "原表名称"
                    End With
' Reached after a copy or when a sheet is skipped; a book opened from a path is closed unsaved
' here.
ContinueF:
                    If IsOpen = True Then Xlsht.Parent.Close(False)
                    '结束
                End If
            Next
        End With
        '结束方法
        If RowNumber <> "" Then
            ' RowNumber is set by any ticked sheet row, even if every sheet was skipped as empty;
            ' on success the form is disposed and the new workbook stays open.
            Call Msgboxa("合并完成", 1)
            Me.Dispose()
        Else
            Call Msgboxa("未选中表格", 1)
            xlApp.DisplayAlerts = False
            NewWorkbook.Close(False)
            xlApp.DisplayAlerts = True
        End If
        Exit Sub
' Any runtime error inside the merge ends here with its message.
ErrUeserndFunc:
        Call Msgboxa(Err.Description, 1)
    End Sub
    ''' <summary>
    ''' Copies each ticked sheet whole to the end of a new workbook and renames it by the chosen
    ''' naming mode.
    ''' </summary>
    Sub 合并工作薄()
        Dim j As Boolean, s, Xlsht, NewWorkbook As Object, RowNumber$, TmpStr$
        s = CreateObject("scripting.dictionary")
        RowNumber = ""
        Dim mergeT As Byte, ShtnameK$, Bookurl$
        If RadioButton1.Checked = True Then mergeT = 1
        If RadioButton2.Checked = True Then mergeT = 2
        If RadioButton3.Checked = True Then mergeT = 3
        ' With no naming mode chosen, the groups are swapped so the naming options sit in the
        ' upper position.
        If mergeT = 0 Then
            Me.mergeGroup2.Top = Group1_Top
            Me.mergeGroup1.Top = Group2_Top
            Call Msgboxa("请先择合并后表格命名方式", 1)
            Exit Sub
        End If
        With Me.L1
            If .Items.Count = 0 Then
                Call Msgboxa("列表中没数据", 1)
                Exit Sub
            End If
            xlApp.ScreenUpdating = False
            xlApp.DisplayAlerts = False
            NewWorkbook = xlApp.Workbooks.Add()
            ' The new workbook's own sheets hold their names, so a ticked sheet of the same name
            ' gets a suffix too.
            For Each Xlsht In NewWorkbook.Sheets
                s(Xlsht.Name) = 0
            Next
            Dim i%
            For i = 0 To .Items.Count - 1
                If .Items.Item(i).Checked = True And .Items.Item(i).SubItems(1).Text <> "" Then
                    RowNumber = .Items.Item(i).SubItems(1).Text '工作薄名称
                    TmpStr = Replace(.Items.Item(i).Text, Space(8), "") '工作表名称
                    ShtnameK = ""
                    Select Case mergeT
                        Case 1
                            ShtnameK = RowNumber & "-" & TmpStr
                        Case 2
                            ShtnameK = RowNumber
                        Case 3
                            ShtnameK = TmpStr
                    End Select
                    ' Removes the characters / ? * [ ] and :, which Excel forbids in sheet names,
                    ' then keeps 25 characters, leaving room for a "-n" suffix under Excel's
                    ' 31-character limit.
                    ShtnameK = Strings.Left(Reg.RegexReplace(ShtnameK, "[\/?*\[\]:]+", ""), 25)
                    ' The first use of a name keeps it; later ones get "-1", "-2" and so on, e.g.
                    ' mode 3 with a new workbook already holding Sheet1 turns a copied Sheet1 into
                    ' Sheet1-1.
                    If s.exists(ShtnameK) = True Then
                        s(ShtnameK) = s(ShtnameK) + 1
                        ShtnameK = ShtnameK & "-" & s(ShtnameK)
                    Else
                        s(ShtnameK) = 0
                    End If
                    Bookurl = .Items.Item(i).SubItems(2).Text  '工作薄路径
                    If InStr(Bookurl, "\") > 0 Then
                        xlApp.Workbooks.Open(Bookurl, , True) ' '''''''''关键用于打开非当前目录中的表格'''''''''''''''''''''''''''
                        j = True
                    End If
                    Xlsht = xlApp.Workbooks(RowNumber).Sheets(TmpStr)
                    ' Copying a sheet after the last sheet leaves the copy as the active sheet of
                    ' the active workbook, which the next line renames.
                    Xlsht.Copy(after:=NewWorkbook.Sheets(NewWorkbook.Sheets.Count))
                    ' The extension strip runs after truncation and the duplicate check, so
                    ' book-name-based names lose ".xlsx" or ".xls" only here.
                    xlApp.ActiveWorkbook.ActiveSheet.Name = Replace(Replace(ShtnameK, ".xlsx", ""), ".xls", "")
                    If j = True Then Xlsht.Parent.Close(False)
                End If
            Next
        End With
        xlApp.ScreenUpdating = True
        xlApp.DisplayAlerts = True
        ' The new workbook is activated so it is in front when the form closes.
        If RowNumber <> "" Then
            NewWorkbook.activate()
            Call Msgboxa("合并完成", 1)
            Me.Dispose()
        Else
            Call Msgboxa("未选中表格", 1)
            NewWorkbook.Close(False)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The two radio buttons choose between stacking rows and copying whole sheets.
        If Me.ShtRaButton.Checked = True Then
            合并表格()
        ElseIf Me.BookRaButton.Checked = True Then
            合并工作薄()
        End If
    End Sub

    Private Sub ShtCom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShtCom.SelectedIndexChanged
        Dim i%
        ' The 1-based position taken from the combo text is passed to SelectListFromIndex.
        i = Val(Me.ShtCom.Text)
        If IsNumeric(i) = True Then Call SelectListFromIndex(i)
    End Sub

    Private Sub SelectAll_CK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAll_CK.CheckedChanged
        Call SelectAllToList(Me.SelectAll_CK.Checked)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The tab index doubles as the LoadList source, so each tab switch reloads L1 and L2 and
        ' drops all ticks.
        Call LoadList(Me.TabControl1.SelectedIndex)
    End Sub
    Private Sub L2_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles L2.ItemChecked
        ' Rebuilds the full set of ticked names on every change and reapplies it, so unticking a
        ' name also clears ticks set through ShtCom or by hand on sheets of other names.
        Dim s, i%
        s = CreateObject("scripting.dictionary")
        With Me.L2
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    If .Items(i).Checked = True Then
                        s(.Items(i).Text) = 0
                    End If
                Next
                Call SelectListFromName(Join(s.Keys, Chr(10)))
            End If
        End With
    End Sub

    Private Sub Sort_Ck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sort_Ck.CheckedChanged
        With Me.L1
            ' Book and sheet rows share the book name in column 4, which is the column given to
            ' the sorter with the chosen order.
            If Me.Sort_Ck.Checked Then
                .Sorting = SortOrder.Descending
            Else
                .Sorting = SortOrder.Ascending
            End If
            .ListViewItemSorter = New clsListviewSorter(4, .Sorting)
        End With
    End Sub

    Private Sub ShtRaButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShtRaButton.CheckedChanged
        If Me.ShtRaButton.Checked = True Then
            Me.mergeGroup1.Top = Group1_Top
            Me.mergeGroup2.Top = Group2_Top
        End If
    End Sub

    Private Sub BookRaButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookRaButton.CheckedChanged
        If Me.BookRaButton.Checked = True Then
            ' Book mode starts with the book-sheet naming option selected, so mergeT is 1 unless
            ' the user changes it.
            Me.RadioButton1.Checked = True
            Me.mergeGroup2.Top = Group1_Top
            Me.mergeGroup1.Top = Group2_Top
        End If
    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub L2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L2.SelectedIndexChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The form's Name is passed to ViewToolHelp.
        Call ViewToolHelp(Me.Name)
    End Sub

    Private Sub mergeGroup1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mergeGroup1.Enter

    End Sub
End Class
