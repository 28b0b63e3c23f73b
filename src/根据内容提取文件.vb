''' <summary>
''' Copies or moves the files under a chosen folder whose names match the non-empty values in one
''' column of the active Excel sheet, placing them in a folder named 提取的文件 beside the active
''' workbook, then builds a report workbook. The load handler restores the last file type, folder
''' path, copy/move choice and keep-folder option from stored settings and fills the column list
''' from M_Share. Button1_Click validates input, gathers the column values, lists matching files
''' with GetFolderListToStr, and tracks extracted names in ExtDic and unmatched column values in
''' Cdicf. saveset writes the settings back only after a run that extracts at least one file. Any
''' runtime error in the run jumps to myerr and shows its description.
''' </summary>
Public Class 根据内容提取文件
    Dim mToolName As String
    Dim new_Share As New M_Share
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False '禁止最大化
            .MinimizeBox = False '禁止最小化
            .FormBorderStyle = FormBorderStyle.FixedSingle '窗体不可调整
            mToolName = .Name
        End With

        With Type_Com
            .Items.AddRange(New Object() {"*.*", "*.exe", "*.jpg", "*.xls", "*.txt", "*.doc", "*.wav", "*.mp3", "*.gif"})
            .Text = mGetSetting(mToolName & "_文件类型", "*.*")
        End With
        Path_Text.Text = mGetSetting(mToolName & "_文件夹路径", "")

        Dim My_Arr = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(My_Arr)
            ' The active cell's column number minus one picks the title, so for column 3 the list
            ' shows My_Arr(2).
            .Text = My_Arr(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        If mGetSetting(mToolName & "_提取方式", "复制") = "复制" Then
            Copy_Rad.Checked = True
        Else
            Cut_Rad.Checked = True
        End If
        ' The stored value, defaulting to False, is converted to Boolean when assigned to Checked.
        KeepFolder_Chk.Checked = mGetSetting(mToolName & "_保留文件夹结构", False)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Type_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Type_Com.SelectedIndexChanged, Column_Com.SelectedIndexChanged

    End Sub

    Private Sub KeepFolder_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeepFolder_Chk.CheckedChanged

    End Sub

    Sub saveset()
        mSaveSetting(mToolName & "_文件类型", Type_Com.Text)
        mSaveSetting(mToolName & "_文件夹路径", Path_Text.Text)

        If Copy_Rad.Checked Then
            mSaveSetting(mToolName & "_提取方式", "复制")
        Else
            mSaveSetting(mToolName & "_提取方式", "剪切")
        End If

        mSaveSetting(mToolName & "_保留文件夹结构", KeepFolder_Chk.Checked)
    End Sub

    Private Sub Path_Text_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Path_Text.DoubleClick
        ' TopMost is switched off so the folder dialog can appear above the form, then switched on
        ' again.
        Me.TopMost = False
        Path_Text.Text = getFolderPath("请选择文件夹")
        Me.TopMost = True
    End Sub

    Private Sub Path_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Path_Text.TextChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo myerr
        Dim Fso, dics, Cdicf, ExtDic As Object
        Fso = CreateObject("Scripting.FileSystemObject")
        dics = CreateObject("scripting.dictionary")
        Cdicf = CreateObject("scripting.dictionary")
        ExtDic = CreateObject("scripting.dictionary")
        ' Mode 1 is text comparison, so column values and file names match regardless of letter
        ' case.
        dics.CompareMode = 1
        ExtDic.CompareMode = 1
        Dim ArrRng, My_Arr As Object, Str, Path, Msgs, FileName, FilePath, Folder_tmp As String, Copycut, keepfolder As Boolean, i As Long, nums As Integer

        keepfolder = KeepFolder_Chk.Checked
        Copycut = Copy_Rad.Checked

        Path = Path_Text.Text
        Str = Type_Com.Text

        If Path = "" Then
            Msgboxa("文件路径不能为空", 1)
            Exit Sub
        ElseIf Str = "" Then
            Msgboxa("文件类型不能为空", 1)
            Exit Sub
        End If
        ' Dir$ with vbDirectory returns an empty string when the folder does not exist.
        If Dir$(Path, vbDirectory) = "" Then
            Msgboxa("提供的路径不是有效的路径", 1)
            Exit Sub
        End If

        ' SelectedIndex is zero-based, so adding one gives the worksheet column number.
        Dim rng = new_Share.GetSelectColumnToRng(Column_Com.SelectedIndex + 1, Nothing)
        If rng Is Nothing Then
            Msgboxa("当前列中没有数据", 1) : Exit Sub
        End If

        ArrRng = rng.value
        ' The range value is a 1-based two-dimensional array; repeated names collapse into one
        ' dictionary key.
        For i = 1 To UBound(ArrRng)
            If Len(ArrRng(i, 1)) > 0 Then
                dics(ArrRng(i, 1)) = 0
            End If
        Next

        If dics.count = 0 Then Msgboxa("选定列中没有数据", 1) : Exit Sub

        Msgs = GetFolderListToStr(Path, Str, -1, -1)

        If Msgs = "" Then Msgboxa("在提供的路径中未找到符合文件类型的文件", 1) : Exit Sub

        My_Arr = Split(Msgs, vbLf)

        Dim moveTop As String

        ' An unsaved workbook has an empty Path, so the output goes under c:\ instead.
        moveTop = xlApp.ActiveWorkbook.Path
        If moveTop = "" Then
            moveTop = "c:\"
        End If
        If Not moveTop.EndsWith("\") Then
            moveTop = moveTop & "\"
        End If

        If Dir$(moveTop & "提取的文件", vbDirectory) = "" Then
            MkDir(moveTop & "提取的文件")
        End If
        moveTop = moveTop & "提取的文件"

        For i = 0 To UBound(My_Arr)
            Dim moveTo As String
            FilePath = My_Arr(i)
            FileName = getFileN(FilePath, 1) '文件名
            Folder_tmp = getFileN(FilePath, 4) '全路径
            ' Only files whose name from getFileN mode 1 equals a column value are extracted.
            If dics.exists(FileName) = True Then
                ' Without the folder structure only the first file of each name is extracted.
                If keepfolder = False And ExtDic.exists(FileName) Then Continue For
                ' Recording the name here also fills the found-files column of the report.
                ExtDic(FileName) = 0
                If keepfolder = True Then
                    ' One case-insensitive replacement removes the source root, so for a folder
                    ' D:\src\a with root D:\src\ the target becomes the extraction folder followed
                    ' by \a.
                    moveTo = moveTop & Replace(Folder_tmp, Path.TrimEnd("\"c), "", 1, 1, CompareMethod.Text)
                    If Dir$(moveTo, vbDirectory) = "" Then
                        MkDir(moveTo)
                    End If
                Else
                    moveTo = moveTop
                End If

                ' With the folder structure kept, each same-named file in a different folder is
                ' counted and extracted separately.
                nums = nums + 1
                If Copycut Then
                    ' The trailing backslash makes the destination a folder, so the file keeps its
                    ' own name.
                    Fso.copyfile(FilePath, moveTo & "\") '复制文件
                Else
                    Fso.movefile(FilePath, moveTo & "\") '剪切文件
                End If
            End If
        Next
        ' Column values for which no file was extracted are collected as not found.
        For Each val As Object In dics.keys
            If ExtDic.exists(val.ToString) = False Then
                Cdicf(val.ToString) = 0
            End If
        Next

        ' When nothing is extracted, the settings are not saved and the form stays open.
        If nums = 0 Then
            xlApp.StatusBar = False
            Msgboxa("在给路径中,未提取到当前列内容的文件.", 1)
        Else
            If ExtDic.Count > 0 Or Cdicf.count > 0 Then
                xlApp.Workbooks.Add()

                With xlApp.Range("a1:c1")

                    ' A1 and C1 get the headers, and column B stays blank as a spacer.
                    .Value = New String() {"找到的文件", "", "未找到的文件"}

                    .ColumnWidth = 100

                    .EntireColumn.AutoFit()
                    .Font.Bold = True
                End With


                With xlApp.Cells
                    .EntireColumn.AutoFit()
                    .WrapText = True
                    .EntireRow.AutoFit()
                End With

                If ExtDic.Count > 0 Then
                    ' Transpose turns the key array into a column, writing one name per row from
                    ' A2 downward.
                    xlApp.Range("a2").Resize(ExtDic.count).Value = xlApp.WorksheetFunction.Transpose(ExtDic.keys)
                End If
                If Cdicf.Count > 0 Then
                    xlApp.Range("c2").Resize(Cdicf.count).Value = xlApp.WorksheetFunction.Transpose(Cdicf.keys)
                End If
            End If
            saveset()
            Msgboxa("提取完毕,详细请参考表格中提取报告.", 1)
            OpenFolder(moveTop)
            ' The form is closed after the output folder is opened.
            Dispose()
        End If
        Exit Sub
myerr:
        Msgboxa(Err.Description, 1)
    End Sub
End Class
