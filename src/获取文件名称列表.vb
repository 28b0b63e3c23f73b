''' <summary>
''' Lists the entries of a chosen folder into a new Excel workbook and remembers the form's options
''' between runs. Load restores every option from settings whose keys are prefixed with the form's
''' Name, and saveset writes the same keys back. The run button checks the inputs and gets a
''' line-feed-separated list from GetFolderListToStr. It builds a rows-by-six array, writes it under
''' a header row and can sort it. After a successful run it saves the options and disposes the form.
''' </summary>
Public Class 获取文件名称列表
    Private new_Share As New M_Share
    Private mToolName As String

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
            ' Every setting key is prefixed with the form's Name, so renaming the form leaves
            ' earlier saved options unread.
            mToolName = .Name
        End With
        Path_Text.Text = mGetSetting(mToolName & "_文件路径", "")
        With Suffix_Com
            .Items.AddRange(New Object() {"*.*", "*.exe", "*.jpg", "*.xls", "*.txt", "*.doc", "*.wav", "*.mp3", "*.gif"})
            .Text = mGetSetting(mToolName & "_文件类型", "*.*")
        End With
        ' Sorting defaults to on, while the other three checkboxes default to off.
        Sort_Chk.Checked = mGetSetting(mToolName & "_排序", True)
        Link_Chk.Checked = mGetSetting(mToolName & "_添加链接", False)
        IsSub_Chk.Checked = mGetSetting(mToolName & "_包含子文件夹", False)
        Splt_Chk.Checked = mGetSetting(mToolName & "_分割后缀名", False)
    End Sub

    ''' <summary>
    ''' Reads the same six keys that Load restores. Button1 calls it only after a successful
    ''' listing, so a failed run saves nothing.
    ''' </summary>
    Public Sub saveset()
        mSaveSetting(mToolName & "_文件路径", Path_Text.Text)
        mSaveSetting(mToolName & "_文件类型", Suffix_Com.Text)
        mSaveSetting(mToolName & "_排序", Sort_Chk.Checked)
        mSaveSetting(mToolName & "_添加链接", Link_Chk.Checked)
        mSaveSetting(mToolName & "_包含子文件夹", IsSub_Chk.Checked)
        mSaveSetting(mToolName & "_分割后缀名", Splt_Chk.Checked)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Err
        Dim Path, fName, FileName, Suffix As String
        Dim mArr, mString As Object
        Dim mArrList(0, 0) As Object
        Dim i, Count As Long
        Dim Isub As Integer
        Dim Linkto As Boolean
        Path = Path_Text.Text
        Suffix = Suffix_Com.Text
        Linkto = Link_Chk.Checked
        Dim Splt As Boolean = Splt_Chk.Checked
        ' Isub stays 0 unless the box is checked, and is passed on as the subfolder flag.
        If IsSub_Chk.Checked = True Then Isub = 1
        If Path = "" Then
            Msgboxa("文件路径不能为空", 1)
            Exit Sub
        End If
        If Suffix = "" Then
            Msgboxa("文件类型不能为空", 1)
            Exit Sub
        End If
        ' With vbDirectory, Dir returns an empty string when nothing exists at the path.
        If Dir(Path, vbDirectory) = "" Then
            Msgboxa("提供的路径不是有效的路径", 1)
            Exit Sub
        End If
        Me.Text = "获取文件名称列表 正在读取文件夹，请稍等..."
        ' An empty result means nothing matched, and the form stays open with its title restored.
        fName = GetFolderListToStr(Path, Suffix, Isub, 1)
        If fName = "" Then
            Msgboxa("在提供的路径中未找到符合条件的文件", 1)
            Me.Text = "获取文件名称列表"
            Exit Sub
        End If
        Me.Text = "获取文件名称列表"
        mArr = Split(fName, vbLf)
        ' One row per entry with columns 0 to 5, matching header cells A3:F3.
        ReDim mArrList(UBound(mArr), 5)
        For i = 0 To UBound(mArr)
            fName = mArr(i)
            ' The text after the last backslash of getFileN(fName, 4) fills the second column.
            mString = Split(getFileN(fName, 4), "\")
            FileName = mString(UBound(mString))
            ' Every entry produces a row, so Count always equals i + 1 here.
            Count = Count + 1
            If Linkto = True Then
                mArrList(Count - 1, 0) = "=Hyperlink(""" & fName & """)"
            Else
                mArrList(Count - 1, 0) = fName
            End If
            mArrList(Count - 1, 1) = FileName
            If Splt = True Then
                mArrList(Count - 1, 2) = getFileN(fName, 1)
            Else
                mArrList(Count - 1, 2) = getFileN(fName, 0)
            End If
            ' Entries ending in a backslash are shown as folders with size 0. Their date cell
            ' stays empty because FileLen and FileDateTime are not called for them.
            If Strings.Right(fName, 1) = "\" Then
                mArrList(Count - 1, 3) = "<文件夹>"
                mArrList(Count - 1, 4) = 0
            Else
                mArrList(Count - 1, 3) = getFileN(fName, 2)
                mArrList(Count - 1, 4) = FileLen(fName)
                mArrList(Count - 1, 5) = FileDateTime(fName)
            End If
        Next i
        xlApp.ScreenUpdating = False
        xlApp.Workbooks.Add()
        With xlApp.Range("A1")
            .Value = "路径：" & Path
            .Font.Italic = True
            .Font.Bold = True
            .Interior.Color = &H99FFFF
        End With
        xlApp.Range("a3:f3").Value = New String() {"文件路径", "上一级文件夹名", "文件名称", "类型", "大小(b)", "修改日期"}
        xlApp.Range("a3:f3").Font.Bold = True
        ' The block exactly fits the array, e.g. 3 entries fill A4:F6.
        xlApp.Range("a4").Resize(Count, 6).Value = mArrList
        xlApp.Cells.Columns.AutoFit()
        ' After AutoFit, long paths could make column A very wide, so it is capped at 50.
        If xlApp.Range("a1").ColumnWidth > 50 Then xlApp.Columns("A:A").ColumnWidth = 50
        If Sort_Chk.Checked = True Then
            ' Rows are sorted by type and then by name, both ascending. The range starts at row 4,
            ' so the header stays in place.
            xlApp.Range(xlApp.Cells(4, 1), xlApp.Cells(Count + 4, 6)).Sort(Key1:=xlApp.Range("d3"), Order1:=1, Key2:=xlApp.Range("c3"), Order2:=1, Order3:=1, Header:=2, OrderCustom:=1, Orientation:=1, SortMethod:=1)
        End If
        xlApp.ScreenUpdating = True
        saveset()
        Msgboxa("共找到" & Count & "个符合条件的文件", 1)
        ' The form closes only on success; the Err handler below leaves it open.
        Me.Dispose()
        Exit Sub
Err:
        ' Turns screen updating back on so Excel is not left frozen after a failure partway
        ' through.
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
        Exit Sub
    End Sub

    Private Sub Path_Text_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Path_Text.DoubleClick
        ' TopMost is dropped while the folder picker is open. Double-clicking a filled box clears
        ' it instead of browsing.
        Me.TopMost = False
        If Path_Text.Text = "" Then
            Path_Text.Text = getFolderPath("请选择文件夹")
        Else
            Path_Text.Text = ""
        End If
        Me.TopMost = True
    End Sub

    Private Sub Path_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Path_Text.TextChanged
    End Sub

End Class
