''' <summary>
''' Inserts blank rows into the active Excel sheet through xlApp, in one of two modes picked by the
''' selected tab. On load, the row pickers are filled with 1 up to the sheet's last row from M_Share
''' and default to the current selection. The column picker is filled with column titles and starts
''' on the active cell's column. The row mode adds a fixed number of rows after every fixed-size
''' block of a row range. The content mode walks one column bottom-up and adds rows wherever a value
''' changes, and both modes restore screen updating on success or error.
''' </summary>
Public Class 插入间隔空行
    Dim new_Share As New M_Share

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False '最大化
            .MinimizeBox = False '最小化
            .FormBorderStyle = FormBorderStyle.FixedSingle '边框
        End With

        Dim maxR As Long '最大行数
        maxR = new_Share.GetMaxR()
        Dim startRow '数组存放行数字
        ' Both combos share this array, so each offers the values 1 to maxR as row numbers.
        ReDim startRow(maxR - 1)
        For i As Long = 0 To maxR - 1
            startRow(i) = i + 1
        Next
        With StartRow_Com
            .Items.AddRange(startRow)
        End With

        With EndRow_Com
            .Items.AddRange(startRow)
        End With


        With xlApp.Selection
            ' A single-row selection is treated as no real selection, so the range defaults to the
            ' whole used area from 1 to maxR.
            If .Rows.Count = 1 Then
                StartRow_Com.Text = 1
                EndRow_Com.Text = maxR
            Else
                Dim new_Share As New M_Share
                StartRow_Com.Text = .Row
                EndRow_Com.Text = .Row + .Rows.Count - 1
            End If
        End With

        '初始化列
        Dim Column
        Column = new_Share.GetColumnTitle()
        With Column_Com
            .Items.AddRange(Column)
            .DropDownStyle = ComboBoxStyle.DropDownList ' 添加后禁止修改
            ' Column titles are zero-based in the array, so the active cell's column number is
            ' reduced by one to pick its title.
            .Text = Column(xlApp.ActiveCell.Column - 1)
        End With
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call ViewToolHelp(Me.Name)
    End Sub


    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Tab 0 is the row-count mode; every other tab runs the content mode.
        Select Case TabControl1.SelectedIndex
            Case 0
                Call 按行数插入间隔空行()
            Case Else
                Call 按内容插入间隔空行()
        End Select
    End Sub

    Public Sub 按行数插入间隔空行()
        On Error GoTo ErrHandle '容错捕获
        Dim startRow As Integer '开始行
        Dim endRow As Integer   '结束行
        startRow = Val(StartRow_Com.Text)
        endRow = Val(EndRow_Com.Text)
        Dim jgRow As Integer    '每隔行数
        Dim rowInsertRow As Integer '插入行的行数
        jgRow = Convert.ToInt32(StepRow_Nud.Value)     '每隔行数 变量
        rowInsertRow = Convert.ToInt32(insertRow_Nud.Value) '插入行的行数

        ' Val returns 0 for blank or non-numeric text, so this single zero test catches empty,
        ' invalid and zero inputs.
        If startRow = 0 Or endRow = 0 Or jgRow = 0 Or rowInsertRow = 0 Then
            Msgboxa("没有填写数字或填写了非数字的内容", vbInformation)
            Exit Sub
        End If

        If endRow < startRow Then
            Msgboxa("结束行不能比起始行小", vbInformation)
            Exit Sub
        End If
        ' The range must hold at least one full block of jgRow rows; otherwise newRow would fall
        ' before startRow.
        If endRow + 1 - startRow < jgRow Then
            Msgboxa("选定和总行数还没有的间隔行数多", vbInformation)
            Exit Sub
        End If

        Dim newRow As Integer
        Dim zoneRow As Integer  'startRow, endRow之间的行

        zoneRow = endRow - startRow + 1
        ' Start row of the last full block once the earlier rows are added. E.g. rows 1–10, every 3,
        ' insert 2: zoneRow 10, 10\3 = 3 blocks, newRow = 1+(3-1)*(3+2) = 11.
        newRow = startRow + (zoneRow \ jgRow - 1) * (jgRow + rowInsertRow)
        xlApp.ScreenUpdating = False
        Dim i As Integer

        ' The step includes the inserted rows because each insert pushes later rows down; with
        ' rows 1 to 10, every 3, insert 2, the loop inserts rows 4:5, then 9:10, then 14:15.
        For i = startRow To newRow Step jgRow + rowInsertRow
            xlApp.Rows(i + jgRow & ":" & i + jgRow + rowInsertRow - 1).Insert(Shift:=xlDown)
        Next
        xlApp.ScreenUpdating = True
        Msgboxa("插入完成", vbInformation)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub

' Screen updating is turned back on here so that an error never leaves Excel frozen.
ErrHandle:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, vbInformation)
    End Sub

    Public Sub 按内容插入间隔空行()
        On Error GoTo ErrHandle '容错捕获


        Dim k As Long
        Dim checkStr As String  '检查内容
        Dim lastStr As String   '上一行内容
        Dim InsertRow As Integer    '插入行
        Dim columnDiy As Object    '选定的列
        Dim endRow As Long '最后一行
        Dim endColumn As Integer '最后一列
        Dim columnTitle As Integer '列号
        Dim icheckCase As Boolean   '区分大小写

        InsertRow = Convert.ToInt32(InsertRow1_Nud.Value) '自定义行数
        endRow = new_Share.GetMaxR()
        endColumn = new_Share.GetMaxC()
        ' The list position plus one gives the worksheet column number, which matches the title
        ' order filled in on load.
        columnTitle = Column_Com.SelectedIndex + 1 '列号
        icheckCase = IgnoreCase_Chk.Checked '是否区分大小写
        If columnTitle > endColumn Then Msgboxa("选定的列没有数据", vbInformation) : Exit Sub

        columnDiy = new_Share.GetSelectColumnToRng(columnTitle)
        xlApp.ScreenUpdating = False
        ' Going from the bottom up means each insert only shifts rows that have already been
        ' checked. Each row is compared with the row below it, and InsertRow rows are added under
        ' row k when the two differ.
        For k = endRow To 1 Step -1
            If icheckCase = False Then
                ' When the box is unchecked, values are lowercased first, so "A" and "a" count as
                ' the same and cause no insert.
                checkStr = LCase(columnDiy.value(k, 1))
            Else
                checkStr = columnDiy.value(k, 1)
            End If

            If lastStr <> checkStr Then
                xlApp.Rows(k + 1).Resize(InsertRow).Insert(Shift:=xlDown)
                '插入行
            End If
            lastStr = checkStr
        Next

        xlApp.ScreenUpdating = True
        Call Msgboxa("插入完成", vbInformation)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub

ErrHandle:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, vbInformation)
    End Sub




End Class
