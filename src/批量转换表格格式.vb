''' <summary>
''' Converts Excel workbooks in a chosen folder between the .xls and .xlsx formats through the
''' shared Excel application object xlApp. On load, the form restores the folder path, the
''' conversion direction and the subfolder option from settings whose keys are prefixed with the
''' form's name. The convert button lists the matching files, opens each one in Excel and saves a
''' copy into a "转换后" folder inside the source folder, mirroring subfolders when they are included.
''' Excel's alerts and status bar are changed during the loop and restored afterwards even if a file
''' fails.
''' </summary>
Public Class 批量转换表格格式

    Dim mToolName As String

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' The form name is the prefix for every setting key this form reads.
            mToolName = .Name

        End With

        FolderPath_Text.Text = mGetSetting(mToolName & "_转换路径", "")

        ' Any stored value other than "xlsToxlsx" selects the .xlsx to .xls direction.
        If mGetSetting(mToolName & "_转换方式", "xlsToxlsx") = "xlsToxlsx" Then
            xlsToxlsx_Rab.Checked = True
        Else
            xlsxToxls_Rab.Checked = True
        End If

        Sub_Chk.Checked = mGetSetting(mToolName & "_包含子目录", False)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim path As String = FolderPath_Text.Text
        If path = "" Then
            Exit Sub
        End If

        ' Dir returns a non-empty name only when the path is an existing directory.
        If Not Dir(path, FileAttribute.Directory) <> "" Then
            Msgboxa("提供的路径不是一个标准和文件夹路径", 1)
            Exit Sub
        End If

        Dim mSub As Integer
        If Sub_Chk.Checked Then
            mSub = 1
        End If

        Dim rstType As Boolean
        rstType = xlsToxlsx_Rab.Checked

        Dim mFolderList As String
        mFolderList = GetFolderListToStr(path, "[.]xls", mSub, -1)

        If mFolderList = "" Then
            Msgboxa("在提供的文件夹路径中未找到表格", 1)
            Exit Sub
        End If

        Dim arr
        ' The file list comes back as one string with one path per line.
        arr = Split(mFolderList, vbLf)

        Dim toolFolderPath As String
        toolFolderPath = path & "\转换后"

        '创建文件夹

        If Not Dir(toolFolderPath, FileAttribute.Directory) <> "" Then
            MkDir(toolFolderPath)
        End If


        ' Suppresses Excel prompts, such as overwrite confirmations, so the batch runs without
        ' stopping.
        xlApp.DisplayAlerts = False

        Try
        For i = 0 To UBound(arr)

            Dim oldExcelFilePath As String
            oldExcelFilePath = arr(i)

            Dim FileN As String
            FileN = getFileN(oldExcelFilePath, 1)

            Dim mDistFolder As String

            If mSub = 1 Then
                Dim mFilePath As String
                mFilePath = getFileN(oldExcelFilePath, 4)
                ' Swaps the source root for the output root, so C:\Data\A becomes C:\Data\转换后\A.
                mDistFolder = Replace(mFilePath, path, toolFolderPath)

                If Not Dir(mDistFolder, FileAttribute.Directory) <> "" Then
                    MkDir(mDistFolder)
                End If
            Else
                mDistFolder = toolFolderPath
            End If

            Dim mBook As Object = xlApp.Workbooks.Open(oldExcelFilePath)
            Try
            With mBook
                Dim NewExcelFilePath As String

                If rstType Then
                    NewExcelFilePath = mDistFolder & "\" & FileN & ".xlsx"
                    ' 51 is Excel's xlOpenXMLWorkbook format (.xlsx).
                    .SaveAs(NewExcelFilePath, FileFormat:=51)
                Else
                    NewExcelFilePath = mDistFolder & "\" & FileN & ".xls"
                    ' Excel 2003 (version 11.0) saves .xls by default, so no format is passed
                    ' there; later versions use 56, xlExcel8.
                    If xlApp.Version = "11.0" Then
                        .SaveAs(NewExcelFilePath)
                    Else
                        .SaveAs(NewExcelFilePath, FileFormat:=56)
                    End If

                End If

                .Close(False)
            End With
            Catch
                ' Closes the failed workbook without saving, then rethrows, which ends the loop
                ' and runs the Finally block.
                mBook.Close(False)
                Throw
            End Try

            xlApp.StatusBar = "正在转换  " & FileN


        Next

        Finally
        xlApp.DisplayAlerts = True
        ' Setting False hands the status bar back to Excel.
        xlApp.StatusBar = False
        End Try

        Msgboxa("转换完成", 1)
        OpenFolder(toolFolderPath)


        ' The form closes after a successful run unless this setting is turned off; it defaults to
        ' True.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Double-clicking an empty box opens a folder picker, and double-clicking a filled box clears
    ''' it; TopMost is lifted so the picker is not hidden behind the form.
    ''' </summary>
    Private Sub FolderPath_Text_DoubleClick(sender As Object, e As EventArgs) Handles FolderPath_Text.DoubleClick
        If FolderPath_Text.Text = "" Then

            Me.TopMost = False

            FolderPath_Text.Text = getFolderPath("请选择文件夹")

            Me.TopMost = True


        Else
            FolderPath_Text.Text = ""
        End If

    End Sub

    Private Sub FolderPath_Text_TextChanged(sender As Object, e As EventArgs) Handles FolderPath_Text.TextChanged
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
