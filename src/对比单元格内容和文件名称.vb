''' <summary>
''' Compares the values in the selected Excel cells with the names (without extension) of files in a
''' chosen folder, and writes the result to a new worksheet. On load, the form restores the last
''' folder path and suffix from saved settings. The start button then checks both inputs, reads the
''' selection through new_Share.GetSelectToRng and indexes the folder's files by base name. It sorts
''' the names into matches, files found only in the folder, and values found only in the cells.
''' After writing three columns, it saves the settings and disposes the form.
''' </summary>
Public Class 对比单元格内容和文件名称
    Dim new_Share As New M_Share
    Private mToolName As String


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        ' Settings keys are prefixed with the form's Name, so mToolName must be assigned first.
        FolderPath_Text.Text = mGetSetting(mToolName & "_文件夹路径", "")
        Suffix_Com.Items.AddRange(New Object() {".*", ".xls", ".xlsx", ".doc", ".docx", ".jpg", ".mp3", ".bmp", ".png", ".gif"})
        Suffix_Com.Text = mGetSetting(mToolName & "_后缀名", ".*")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        开始对比()
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Sub 开始对比()
        Dim d1 = CreateObject("scripting.dictionary")
        Dim d2 = CreateObject("scripting.dictionary")
        Dim d3 = CreateObject("scripting.dictionary")
        Dim d4 = CreateObject("scripting.dictionary")
        Dim d5 = CreateObject("scripting.dictionary")
        Dim FolderPath As String = FolderPath_Text.Text
        ' The Like test only requires a backslash somewhere in the path; Dir with vbDirectory then
        ' confirms that the folder exists.
        If FolderPath Like "*\*" = False Then
            Msgboxa("文件夹路径不是合法路径", 1)
            Exit Sub
        ElseIf Dir(FolderPath, vbDirectory) = "" Then
            Msgboxa("文件夹路径不是合法路径", 1)
            Exit Sub
        End If

        Dim Order As String = Suffix_Com.Text
        ' In Like, ".*" means a dot followed by anything, so ".jpg" passes and "jpg" fails; the
        ' value is used unchanged in the Dir pattern, so ".*" matches every file.
        If Order Like ".*" = False Then
            Msgboxa("后缀名必须是.+后缀名，如: .jpg", 1)
            Exit Sub
        End If
        Dim r = new_Share.GetSelectToRng(Nothing)
        If r Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        ElseIf r.count = 1 Then
            Msgboxa("请选定两个或两个以上的单元格区域", 1)
            Exit Sub
        End If
        Dim s = Dir(FolderPath & "\*" & Order)
        Do Until s = ""
            ' Strips only the last extension: "a.b.jpg" becomes the key "a.b" mapped to "a.b.jpg".
            ' A name with no dot is not matched and stays whole. A later file with the same base
            ' name overwrites the earlier one.
            Dim s1 = Reg.RegexReplace(s, "(.+)([.][^.]+)", "$1")
            d2(s1) = s
            s = Dir()
        Loop
        If d2.count = 0 Then
            Msgboxa("提供的文件夹路径下 未找到对应后缀的文件", 1)
            Exit Sub
        End If

        Dim arr = r.value
        For Each v In arr
            ' Empty cells are skipped. Keys are compared as strings with the dictionary's default
            ' binary, case-sensitive comparison.
            If Len(v) > 0 Then
                Dim k As String = CStr(v)
                d1(k) = 0
                If d2.exists(k) = True Then
                    d3(k) = 0
                Else
                    d4(k) = 0
                End If
            End If
        Next
        For Each v In d2
            If d1.exists(v) = False Then
                ' d5 holds full file names with extensions, while d3 and d4 hold base names taken
                ' from the cells.
                d5(d2(v)) = 0
            End If
        Next

        xlApp.ScreenUpdating = False
        xlApp.Worksheets.Add()
        If d3.Count > 0 Then
            ' Transpose turns the row of keys into a column, and Resize gives it one row per key.
            ' The count guard avoids Resize(0).
            xlApp.Range("a2").Resize(d3.count).Value = xlApp.WorksheetFunction.Transpose(d3.keys)
        End If
        If d5.Count > 0 Then
            xlApp.Range("b2").Resize(d5.count).Value = xlApp.WorksheetFunction.Transpose(d5.keys)
        End If
        If d4.Count > 0 Then
            xlApp.Range("c2").Resize(d4.count).Value = xlApp.WorksheetFunction.Transpose(d4.keys)
        End If
        With xlApp.Range("a1:c1")
            .Value = New String() {"相同项", "文件夹中有单元格没有", "单元格有文件夹没有"}
            .ColumnWidth = 50
            .Font.Bold = True
            .Interior.ColorIndex = 15
        End With
        xlApp.ScreenUpdating = True
        Msgboxa("对比完成", 1)
        SaveSet()
        ' The form closes after a single run.
        Me.Dispose()
    End Sub

    Sub SaveSet()
        mSaveSetting(mToolName & "_文件夹路径", FolderPath_Text.Text)
        mSaveSetting(mToolName & "_后缀名", Suffix_Com.Text)
    End Sub

    Private Sub FolderPath_Text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderPath_Text.DoubleClick
        Me.TopMost = False
        FolderPath_Text.Text = getFolderPath("请选择文件夹")
        Me.TopMost = True
    End Sub

    Private Sub FolderPath_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderPath_Text.TextChanged

    End Sub

End Class
