' Pulls the same cells from every sheet of each workbook found under a folder into one new
' workbook. On load, the saved folder and cell address are put back into the boxes. The button
' handler checks both inputs, then calls 开始汇总. That routine lists the files, opens each one and
' writes one row per sheet into a 2-D array, dumps the array into a new workbook, saves the
' settings and disposes the form.
Option Explicit On
Public Class 相同格式表格汇总
    Private new_Share As New M_Share '实例化共用工具
    Dim mToolName As String
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me  '窗体设置
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            ' The form name becomes the prefix of the setting keys, so the load code and saveSet
            ' read and write the same two entries.
            mToolName = .Name
        End With
        SetTs()
        '读取已保存设置
        mPath_Text.Text = mGetSetting(mToolName & "_表格路径", "")
        Dress_Text.Text = mGetSetting(mToolName & "_单元格地址", "")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '开始汇总
        On Error Resume Next
        Dim mResultAddress As String = Dress_Text.Text
        If mPath_Text.Text = "" Then
            Msgboxa("路径不能为空", 1)
            Exit Sub
        End If
        If mResultAddress = "" Then
            Msgboxa("需汇总的单元格不能为空", 1)
            Exit Sub
        End If
        ' Full-width commas become ASCII commas so an address like A1，A5 is read as a list of
        ' cells; 开始汇总 repeats this step.
        mResultAddress = Replace(mResultAddress, "，", ",")
        ' This Range call only tests the address: under On Error Resume Next, a bad address sets
        ' Err instead of stopping the handler.
        Dim mTestRange As Object = xlApp.Range(mResultAddress)
        If Err.Number <> 0 Then
            '非法的单元格地址 
            Msgboxa("提供的单元格地址无效，请按指定样式填写 如A1,A5,B5", 1)
            Exit Sub

        End If
        ' Normal error handling is restored before the run, so failures while reading workbooks
        ' raise instead of being skipped.
        On Error GoTo 0
        开始汇总()

    End Sub
    '初始化说明文字
    Public Sub SetTs()
        Dim mts = "PS: 该功能适用于多个相同格式的表格，汇总指定单元格内容到一个新表中"
        mts &= vbCrLf & vbCrLf & "    默认识别是表格中所有工作表"
        mts &= vbCrLf & vbCrLf & "    双击路径可以选择文件夹"
        ts.Text = mts
        ts.Enabled = False
    End Sub
    Private Sub mPath_Text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPath_Text.DoubleClick
        ' TopMost is dropped while the folder dialog is open so the dialog is not hidden behind
        ' the form, then set back on.
        Me.TopMost = False
        mPath_Text.Text = getFolderPath("请选择文件夹")
        Me.TopMost = True
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ViewToolHelp(Me.Name)
    End Sub
    Sub 开始汇总()
        Dim StartFolder As String = mPath_Text.Text
        Dim mSubInt As Integer '是否含子目录
        ' When the box is checked, mSubInt becomes 1 and is passed to GetFolderListToStr;
        ' otherwise it stays 0.
        If IsSub_Com.Checked Then mSubInt = 1
        Dim mResultAddress As String = Replace(Dress_Text.Text, "，", ",") '待汇总的单元格地址
        If Dir(StartFolder, vbDirectory) = "" Then
            Msgboxa("提供的路径不存在", 1)
            Exit Sub
        End If
        Dim mFilesPathStr As String = GetFolderListToStr(StartFolder, ".+", mSubInt, -1)
        If mFilesPathStr = "" Then
            Msgboxa("提供的路径下未找到表格", 1)
            Exit Sub
        End If
        ' The file list comes back as one string with one path per line.
        Dim mFilesPathArr = Split(mFilesPathStr, vbLf)

        '获取待汇总单元格个数
        Dim ResultRang As Object = xlApp.Range(mResultAddress)
        If ResultRang.count > 50 Then
            Msgboxa("需汇总的单元格超出了一定数量，最多一次只支持50个单元格", 1)
            Exit Sub
        End If
        Dim mNumColumns As Integer = ResultRang.count + 1

        ' Row 0 holds headers and rows 1 to j hold one sheet each; the rows grow when more
        ' sheets are found. Column 0 holds "workbook|sheet". With A1:A10, count is 10 and
        ' mNumColumns is 11.
        Dim mData(3000, mNumColumns) '数据临时存放
        Dim BoOpen As Object '打开的表
        Dim mWBName As String '工作簿名
        Dim i As Long, mColumn As Integer, j As Long
        For i = 0 To UBound(mFilesPathArr)
            BoOpen = xlApp.Workbooks.Open(mFilesPathArr(i))
            Try
            mWBName = BoOpen.Name
            For Each WKS In BoOpen.Sheets
                ResultRang = WKS.Range(mResultAddress)
                j = j + 1
                ' With 3001 sheets, j is 3001, so the array grows to rows 0 to 6002 and the filled
                ' rows are kept.
                If j > UBound(mData, 1) Then mData = GrowRows(mData, j * 2)
                mColumn = 0
                mData(j, 0) = mWBName & "|" & WKS.Name
                For Each CellsName In ResultRang
                    mColumn = mColumn + 1
                    ' Header addresses come only from the first sheet read, on the rule that every
                    ' sheet shares one layout.
                    If j = 1 Then
                        mData(0, mColumn) = CellsName.Address
                        mData(0, 0) = "表格名称"
                    End If
                    mData(j, mColumn) = CellsName.Text
                Next
            Next
            Finally
            ' Each workbook is closed without saving, even when reading one of its sheets throws.
            BoOpen.Close(False)
            End Try
        Next
        If j > 0 Then
            xlApp.Workbooks.Add()
            ' The range covers the header row plus j data rows, so the unused rows of mData never
            ' reach the sheet.
            With xlApp.Range("a1").Resize(j + 1, mNumColumns)
                .Value = mData
                .Rows(1).Font.Bold = True
                .Rows(1).Interior.ColorIndex = 44
            End With
            xlApp.Cells.EntireColumn.AutoFit()
            Msgboxa("汇总完成", 1)
            saveSet()
            ' The form closes only on success; when no sheet is found it stays open.
            Me.Dispose()
        Else
            Msgboxa("提供的表格中没有数据", 1)
        End If
    End Sub
    Private Function GrowRows(ByVal src As Object(,), ByVal newRows As Integer) As Object(,)
        ' The copy has rows 0 to newRows and the same upper column bound as src.
        Dim dst(newRows, UBound(src, 2)) As Object
        ' Both arrays have the same columns, so the old rows are the first elements of the new one.
        Array.Copy(src, dst, src.Length)
        Return dst
    End Function
    '保存设置
    Sub saveSet()
        mSaveSetting(mToolName & "_表格路径", mPath_Text.Text)
        mSaveSetting(mToolName & "_单元格地址", Dress_Text.Text)
    End Sub
    Private Sub mPath_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPath_Text.TextChanged
    End Sub

End Class
