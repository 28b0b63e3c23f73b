''' <summary>
''' Lets the user map each header column of the active sheet to a cell in a chosen template sheet,
''' then copies that template once per data row into a new workbook and fills the mapped cells with
''' that row's values. The list L1 is the shared state: item position plus one is the source column
''' number, and its third column holds the template cell address. Addresses come from
''' double-clicking an item and picking a cell, or from Button4, which scans the template for
''' "n【title】" markers that the double-click writes. Button2 reads those addresses and does the
''' generation.
''' </summary>
Public Class 根据模板批量生成表格
    Dim mToolName As String
    Private new_Share As New M_Share
    Private Sub 根据模版批量生成表格_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        mToolName = Me.Name

        Dim lngmax As Long = new_Share.GetMaxR(Nothing)
        If lngmax > 1 Then
            ' Row 1 is treated as the header, so data starts at row 2 and the end row defaults to
            ' the last row found.
            EndR_Nud.Value = lngmax
            StartR_Nud.Value = 2
        End If
        EndR_Nud.Maximum = lngmax
        StartR_Nud.Maximum = lngmax
        Call InitializationListView() '初始化列表
        Call 加载表头()

        Dim tempbooknames As String = new_Share.GetBooksNameToStr

        With BookList_Com
            .Items.AddRange(Split(tempbooknames, vbLf))
            ' Preselects the workbook that is active when the form opens.
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        Dim tempheadertitle = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(tempheadertitle)
            ' The first column is the default source for the new sheet names.
            .Text = tempheadertitle(0)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub


    Public Sub 加载表名()
        Dim tempSheetsName As String = new_Share.GetSheetsNameToStr(BookList_Com.Text)
        Dim tempvalue = Split(tempSheetsName, vbLf)
        With SheetList_Com
            .Items.Clear()
            .Items.AddRange(tempvalue)
            ' Preselects the first sheet of the chosen workbook as the template.
            .Text = tempvalue(0)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub


    Public Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            ' Columns: source column title, a "=" separator, and the template cell address that
            ' the generator reads.
            .Columns.Add("当前表-列", 200, HorizontalAlignment.Center)
            .Columns.Add("=", 20, HorizontalAlignment.Left)
            .Columns.Add("模板位置", 60, HorizontalAlignment.Left)
            .GridLines = True
        End With
    End Sub

    ''' <summary>
    ''' 加载表头
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub 加载表头()
        Dim tempheadertitle = new_Share.GetColumnTitle("", "")

        With L1
            .Items.Clear()
            Dim i As Integer
            ' The last five entries of the title array are not listed, and item i stands for
            ' column i+1.
            For i = 0 To UBound(tempheadertitle) - 5
                With .Items.Add(tempheadertitle(i))
                    .SubItems.Add("=")
                    .SubItems.Add("")
                End With
            Next
        End With
    End Sub
    Private Sub BookList_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookList_Com.SelectedIndexChanged
        加载表名()
    End Sub
    Private Sub L1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count <= 0 Then Exit Sub
            If .SelectedItems.Count = 1 Then
                ' One-based column number, used as the prefix of the marker written into the
                ' template.
                Dim index As Integer = .SelectedItems(0).Index + 1
                Dim oldsheet = xlApp.ActiveSheet
                ' TopMost is dropped so Excel's cell picker can come to the front over this form.
                Me.TopMost = False
                xlApp.Workbooks(BookList_Com.Text).Sheets(SheetList_Com.Text).activate()
                ' Type:=8 makes the InputBox return a Range. On cancel no range comes back, so
                ' IsReference fails and the mapping is left unchanged.
                Dim stringinputtemp = xlApp.InputBox("请选择模板中<" & .SelectedItems(0).Text & ">对应的单元格" & vbLf & "<只能选一个单元格>", Me.Name, Type:=8)

                If IsReference(stringinputtemp) Then
                    If stringinputtemp.count > 1 Then
                        Msgboxa("不能选择多个区域", 1)
                        oldsheet.activate()
                        Me.TopMost = True
                        Exit Sub
                    End If
                    ' Keeps the item text up to its first "】" and prefixes the column number. For
                    ' example, the third item "【Name】" gives "3【Name】", which is the form Button4
                    ' matches.
                    Dim mtitle As String = index & Split(.SelectedItems(0).Text, "】")(0) & "】"
                    .SelectedItems(0).SubItems(2).Text = stringinputtemp.address
                    stringinputtemp.value = mtitle
                End If
                oldsheet.activate()
                Me.TopMost = True
            End If
        End With
    End Sub

    Private Sub L1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L1.MouseDown
        ' A right-click clears the template address of the selected item, so that column is
        ' skipped when generating.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            With L1
                If .SelectedItems.Count = 1 Then
                    .SelectedItems(0).SubItems(2).Text = ""
                Else
                    Msgboxa("请选择要重置的项", 1)
                End If
            End With
        End If
    End Sub
    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        加载表头()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error GoTo ErrHandle
        ' The keys are one-based column numbers as strings and the values are template cell
        ' addresses. tempbaks counts how often each sheet name has been used.
        Dim tempdic = CreateObject("scripting.dictionary") '创建临时字典 对应的列
        Dim tempbaks = CreateObject("scripting.dictionary")
        Dim str As String, tmpCellvalue As String
        Dim idx As Integer
        '遍历列表 去得到对应的信息
        Dim chaifeicol As String = "[\\/?*\[\]。?""]+"
        '先获取对应的单元格地址
        With L1
            For idx = 0 To .Items.Count - 1
                str = .Items(idx).SubItems(2).Text
                If str <> "" Then
                    tempdic(idx + 1 & "") = str
                End If
            Next
        End With
        If tempdic.count <= 0 Then
            Msgboxa("请先在关系列表中双击并选择列对应模板的位置", 1)
            Exit Sub
        End If
        Dim intStrall As Long = CLng(EndR_Nud.Value)
        Dim intColAll As Integer = new_Share.GetMaxC(Nothing)
        Dim intstart&, iStartVal&, iCol&, iRow&, wbook, r&, sht, aa$, intnow&
        Dim newtemp
        Dim sheetname As String
        intstart = CLng(StartR_Nud.Value)
        ' The block starts at A1, so newtemp(row, col) uses the same row and column numbers as the
        ' active sheet.
        newtemp = xlApp.Range("A1").Resize(intStrall, intColAll).Value
        sht = xlApp.Workbooks(BookList_Com.Text).Sheets(SheetList_Com.Text)
        ' The column chosen in Column_Com supplies each new sheet's name.
        iCol = Column_Com.SelectedIndex + 1

        ' A start of 2 and an end of 257 gives a difference of 255, which passes and makes 256
        ' sheets. An end of 258 is refused.
        If intStrall - intstart > 255 Then
            Msgboxa("要生成的表格超出255个，一次不能处理这么多，可以设置结束行为少一些", 1)
            Exit Sub
        End If
        With xlApp
            .ScreenUpdating = False
            For iRow = intstart To intStrall
                tmpCellvalue = Reg.RegexReplace(newtemp(iRow, iCol), chaifeicol, "")
                ' The cleaned name is cut to 28 characters, which leaves room for a numeric
                ' suffix.
                If Len(tmpCellvalue) > 28 Then
                    tmpCellvalue = .WorksheetFunction.Left(tmpCellvalue, 28)
                End If
                ' Repeated names get a counter. For "A", "A", "A" the sheets are named "A", "A1"
                ' and "A2".
                If tempbaks.exists(tmpCellvalue) = False Then
                    tempbaks(tmpCellvalue) = 0
                Else
                    intnow = tempbaks(tmpCellvalue) + 1
                    tempbaks(tmpCellvalue) = intnow
                    tmpCellvalue = tmpCellvalue & intnow
                End If
                ' The first Copy has no target, so it creates a new workbook, and that workbook's
                ' name is kept. Each later copy goes after the last copied sheet, so sheet order
                ' follows row order.
                If iStartVal = 0 Then
                    sht.copy
                    wbook = xlApp.ActiveWorkbook
                    sheetname = wbook.name
                Else
                    sht.Copy(After:=xlApp.Workbooks(sheetname).Sheets(iStartVal))
                End If
                ' The fresh copy is the active sheet, so it is the one renamed here.
                .ActiveSheet.name = tmpCellvalue
                iStartVal = iStartVal + 1
                For Each key As Object In tempdic.keys
                    r = Val(key.ToString)
                    aa = tempdic(key)
                    ' The unqualified Range works on the active copy. The leading apostrophe makes
                    ' Excel store the value as text, as typed.
                    .Range(aa).Value = "'" & newtemp(iRow, r)
                Next
            Next
            .ScreenUpdating = True
        End With
        Msgboxa("批量生成完成", 1)
        Me.Dispose()
        Exit Sub
' ScreenUpdating is switched back on here because an error can jump out of the loop while it is
' off.
ErrHandle: xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    Private Sub Column_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Column_Com.SelectedIndexChanged

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim C, dataarr, RCnt&
        Dim j As Integer
        Dim tempdic = CreateObject("scripting.dictionary") '创建临时字典 对应的列
        ' The list is reloaded first, so addresses from an earlier mapping do not survive the
        ' scan.
        Call 加载表头()

        C = xlApp.Workbooks(BookList_Com.Text).Sheets(SheetList_Com.Text)

        dataarr = new_Share.GetUsedToRng(C).Value

        RCnt = UBound(dataarr)
            With xlApp
                Dim i As Long
                Dim TR As Long
                Dim row, rowtemp As Integer
                TR = L1.Items.Count '判断要取的行数到不到达表头的行数
                Dim TmpCellValue As String
                For i = 1 To RCnt '行
                    For row = 1 To UBound(dataarr, 2) '列
                        TmpCellValue = dataarr(i, row)
                        ' This matches markers with a one- or two-digit prefix, such as "3【Name】"
                        ' or "12【Name】".
                        If TmpCellValue Like "[1-9]【*】" Or TmpCellValue Like "[1-9][0-9]【*】" Then '因为这个表头可能有多个数字开头 最多99个  所以需要判断两位数的和一位数的
                            ' Val reads the leading digits, so "12【Name】" gives 12, which maps to
                            ' list item 11.
                            rowtemp = Val(TmpCellValue) '取 数字 对应列上面的行数
                            ' Markers numbered above the list length are ignored.
                            If rowtemp <= TR Then '如果小于或等于 表头的数括
                                j = j + 1
                                ' The address is taken from the array position as a row and column
                                ' on the active sheet.
                                L1.Items(rowtemp - 1).SubItems(2).Text = .Cells(i, row).address
                            End If
                        End If
                    Next
                Next
            End With
                ' j counts the markers that were matched and written into the list.
                If j > 0 Then
                    Call Msgboxa("读取成功，共读取到" & j & "条记录", 1)
                Else
                    Call Msgboxa("在模板的表格中未找到可以识别的标签，可以通对双击列表去指定", 1)
                End If
    End Sub
End Class
