''' <summary>
''' Compares two equally sized Excel ranges cell by cell and marks or reports which cells match and
''' which differ; the user picks each range by workbook, sheet and address. On load, the form fills
''' both workbook lists, suggests a range, and restores the three output options from saved
''' settings. Choosing a workbook refills that side's sheet list, and the start button runs the
''' comparison. The comparison reads both ranges as value arrays and walks them in step, gathering
''' matching and differing cells into two pairs of unions and two result arrays. It then colours the
''' cells and/or writes a report into a new workbook, and only a run that reaches the end saves the
''' options and disposes the form.
''' </summary>
Public Class 工作表对比
    Dim new_Share As New M_Share
    Dim mToolName As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        Dim mBooksNames = new_Share.GetBooksNameToStr()
        With Book1_Com
            .Items.AddRange(Split(mBooksNames, vbLf))
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With Book2_Com
            .Items.AddRange(Split(mBooksNames, vbLf))
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        ' A selection of more than two cells becomes the default address for both sides; otherwise
        ' the used range is offered. address(0, 0) gives a relative form such as A1:E10, which
        ' passes the pattern check in 开始对比.
        If xlApp.Selection.count > 2 Then
            Range1_Com.Text = xlApp.Selection.address(0, 0)
            Range2_Com.Text = Range1_Com.Text
        Else
            Range1_Com.Text = new_Share.GetUsedToRng(Nothing).address(0, 0)
            Range2_Com.Text = Range1_Com.Text
        End If
        ' Keys are the form name plus a suffix, the same keys SaveSet writes, so the previous
        ' choices reappear.
        Dif_Chk.Checked = mGetSetting(mToolName & "_标记不同项", False)
        Same_Chk.Checked = mGetSetting(mToolName & "_标记相同项", False)
        Result_Chk.Checked = mGetSetting(mToolName & "_输出报告", True)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始对比()
    End Sub

    ''' <summary>
    ''' mCheck 1 drives the first workbook/sheet pair and any other value the second; the
    ''' vbLf-separated sheet names replace the old list and the first is preselected.
    ''' </summary>
    Sub 加载表名(ByVal mCheck As Byte)
        Dim mBook, mSheet As Object
        If mCheck = 1 Then
            mBook = Book1_Com
            mSheet = Sheet1_Com
        Else
            mBook = Book2_Com
            mSheet = Sheet2_Com
        End If
        Dim mBookName As String = mBook.Text
        Dim mSheetsName As String = new_Share.GetSheetsNameToStr(mBookName)
        Dim mSheet_a = Split(mSheetsName, vbLf)

        With mSheet
            .Items.Clear()
            .Items.AddRange(mSheet_a)
            .Text = mSheet_a(0)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub

    Private Sub Book1_Com_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Book1_Com.SelectedIndexChanged
        加载表名(1)
    End Sub

    Private Sub Book2_Com_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Book2_Com.SelectedIndexChanged
        加载表名(2)
    End Sub
    '主程序
    Sub 开始对比()

        ' With no output chosen, the run would change nothing visible, so it stops before touching
        ' any workbook.
        If Dif_Chk.Checked = False And Same_Chk.Checked = False And Result_Chk.Checked = False Then
            Msgboxa("请先择一个对比后的输出方式", 1) : Exit Sub
        End If

        Dim mBookName1 = Book1_Com.Text
        Dim mBookName2 = Book2_Com.Text
        Dim mRange1_ = Range1_Com.Text
        Dim mRange2_ = Range2_Com.Text
        Dim mSheet1 = Sheet1_Com.Text
        Dim mSheet2 = Sheet2_Com.Text
        ' The pattern needs a leading letter and a colon followed by a letter, so "A1:E10" passes
        ' while a single cell such as "A1" is refused.
        If Not UCase(mRange1_) Like "[A-Z]*:[A-Z]*" Then
            Msgboxa("表1的区域" & mRange1_ & "格式不对，请格式下如下 A1:E10", 1) : Exit Sub
        End If
        If Not UCase(mRange2_) Like "[A-Z]*:[A-Z]*" Then
            Msgboxa("表2的区域" & mRange2_ & "格式不对，请格式下如下 A1:E10", 1) : Exit Sub
        End If

        Dim xlSh1 = xlApp.Workbooks(mBookName1).Sheets(mSheet1)
        Dim xlSh2 = xlApp.Workbooks(mBookName2).Sheets(mSheet2)
        Dim rng1 = xlSh1.range(mRange1_)
        Dim rng2 = xlSh2.range(mRange2_)

        If xlApp.Intersect(xlSh1.UsedRange, rng1) Is Nothing Then Msgboxa("表1中的所选区域中没有内容", 1) : Exit Sub
        If xlApp.Intersect(xlSh2.UsedRange, rng2) Is Nothing Then Msgboxa("表2中的所选区域中没有内容", 1) : Exit Sub
        ' The cell count and row count must both match, which also fixes the column count: 10
        ' cells in 2 rows means 5 columns on each side.
        If rng1.Count = 1 Then Msgboxa("表1所选区域需是一个区域而不是一个单元格", 1) : Exit Sub
        If rng1.Count <> rng2.Count Or rng1.Rows.Count <> rng2.Rows.Count Then Msgboxa("表1所选区域大小需和表2一样的大小", 1) : Exit Sub

        ' The value of a multi-cell range is a 2-D array indexed from 1, which is why both loops
        ' start at 1.
        Dim rng1_v = rng1.value
        Dim rng2_v = rng2.value

        ' The top-left cell maps array indices back to sheet cells: for a range starting at C5, r
        ' = 2 and c = 3 give row 6, column 5, i.e. E6.
        Dim hs_Row1 As Long = rng1.Cells(1).Row
        Dim hs_Col1 As Integer = rng1.Cells(1).Column
        Dim hs_Row2 As Long = rng2.Cells(1).Row
        Dim hs_Col2 As Integer = rng2.Cells(1).Column

        ' The loop takes its bounds from range 1 only; range 2 is required to hold the same
        ' number of rows and cells.
        Dim mU_Row As Long = UBound(rng1_v, 1)
        Dim mU_Col As Integer = UBound(rng1_v, 2)

        ' Both arrays hold one row per cell pair plus one spare row; nc and nr count the rows
        ' actually filled in each.
        Dim mResult_array(mU_Row * mU_Col, 4) As Object
        Dim mResult_array_0(mU_Row * mU_Col, 4) As Object

        Dim mRng1_0 As Object
        Dim mRng2_0 As Object
        Dim mRng1_0_0 As Object
        Dim mRng2_0_0 As Object

        Dim nr As Long = 0
        Dim nc As Long = 0
        For r = 1 To mU_Row
            For c = 1 To mU_Col
                ' Values are compared as text, so the number 1 and the text "1" count as equal;
                ' the leading apostrophe also makes Excel keep the content as text when the report
                ' is written.
                Dim mRngStr1 As String = "'" & rng1_v(r, c)
                Dim mRngStr2 As String = "'" & rng2_v(r, c)
                If Len(mRngStr1) > 0 Or Len(mRngStr2) > 0 Then
                    Dim mRng1_1 = xlSh1.Cells(hs_Row1 + r - 1, hs_Col1 + c - 1)

                    Dim mRng2_1 = xlSh2.Cells(hs_Row2 + r - 1, hs_Col2 + c - 1)
                    If mRngStr1 = mRngStr2 Then
                        ' Union needs an existing range, so the first matching pair seeds the
                        ' unions and later pairs are added to them.
                        If mRng1_0 Is Nothing Then
                            mRng1_0 = mRng1_1
                            mRng2_0 = mRng2_1
                        Else
                            mRng1_0 = xlApp.Union(mRng1_0, mRng1_1)
                            mRng2_0 = xlApp.Union(mRng2_0, mRng2_1)
                        End If
                        mResult_array(nc, 0) = mRngStr1
                        mResult_array(nc, 1) = mRng1_1.address
                        mResult_array(nc, 2) = mRng2_1.address
                        nc = nc + 1
                    Else
                        If mRng1_0_0 Is Nothing Then
                            mRng1_0_0 = mRng1_1
                            mRng2_0_0 = mRng2_1
                        Else
                            mRng1_0_0 = xlApp.Union(mRng1_0_0, mRng1_1)
                            mRng2_0_0 = xlApp.Union(mRng2_0_0, mRng2_1)
                        End If
                        mResult_array_0(nr, 0) = mRngStr1
                        mResult_array_0(nr, 1) = mRng1_1.address
                        mResult_array_0(nr, 2) = mRngStr2
                        mResult_array_0(nr, 3) = mRng2_1.address
                        nr = nr + 1
                    End If
                End If
            Next
        Next

        ' If there are no differences or no matches, the run ends here without colouring,
        ' reporting or saving the options.
        If nr = 0 Then Msgboxa("两个区域内容完全相同", 1) : Exit Sub
        If nc = 0 Then Msgboxa("两个区域内容完全【不】相同", 1) : Exit Sub

        If Dif_Chk.Checked Then '标记颜色
            mRng1_0_0.interior.colorindex = 3 '标记红色
            mRng2_0_0.interior.colorindex = 3
        End If

        If Same_Chk.Checked Then
            mRng1_0.interior.colorindex = 4 '标记绿色
            mRng2_0.interior.colorindex = 4
        End If


        If Result_Chk.Checked Then '生成对比表
            '创建新工作簿
            xlApp.Workbooks.Add()
            Dim mNewSh = xlApp.ActiveWorkbook.Sheets(1)
            mNewSh.range("A1").value = "对比报告：" & mBookName1 & "|" & mSheet1 & "|" & mRange1_ & " 与 " & mBookName2 & "|" & mSheet2 & "|" & mRange2_
            mNewSh.range("A2").value = "对比时间：" & Now()
            mNewSh.range("A1:a4").font.bold = True
            mNewSh.range("a6").value = "相同项：" & nc
            mNewSh.range("f6").value = "不同项：" & nr
            ' Matches fill columns A to C (content and both addresses), and differences fill F to
            ' I (each side's content and address).
            mNewSh.range("a7").resize(, 9) = {"内容", "表1地址", "表2地址", "", "", "表1内容", "表1地址", "表2内容", "表2地址"}
            mNewSh.range("a6").resize(2, 9).font.bold = True
            '输出不同项 nr 和nc 代表的行数数组
            mNewSh.range("a7").resize(, 9).interior.colorindex = 44 '标题行底色
            ' Resizing to nc rows writes only the filled part of the larger array; for example, nc
            ' = 3 fills rows 8 to 10.
            mNewSh.range("a8").resize(nc, 3).value = mResult_array
            mNewSh.range("f8").resize(nr, 4).value = mResult_array_0
            mNewSh.name = "对比报告"
        End If

        Msgboxa("对比完成，相同项 " & nc & "， 不同项 " & nr, 1)

        SaveSet()
        Dispose()
    End Sub

    ''' <summary>
    ''' Writes the same keys that the load handler reads back.
    ''' </summary>
    Sub SaveSet()
        mSaveSetting(mToolName & "_标记不同项", Dif_Chk.Checked)
        mSaveSetting(mToolName & "_标记相同项", Same_Chk.Checked)
        mSaveSetting(mToolName & "_输出报告", Result_Chk.Checked)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles Dif_Chk.CheckedChanged
    End Sub
End Class
