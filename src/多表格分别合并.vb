''' <summary>
''' Merges sheets by name from several chosen workbooks into one new workbook, with one target sheet
''' for each distinct name in the pipe-separated text box. On load, the form restores the last saved
''' names, and Button3 can fill them from the active workbook's sheets. Button1 opens each file in
''' turn and appends every matching sheet's used block to the target sheet of the same name. Column
''' A of each appended block is filled with the source workbook's name, and the name list is saved
''' for the next session.
''' </summary>
Public Class 多表格分别合并

    Dim new_Share As New M_Share
    Private Sub 多表格分别合并_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        TextBox1.Text = mGetSetting("多表格分别合并_合并条件", "")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim k As Integer
        If Len(TextBox1.Text) = 0 Then
            Msgboxa("请在文本框中输入要合并的表格名称", 1)
            Exit Sub
        End If
        Dim dic = CreateObject("scripting.dictionary")

        TopMost = False '否则文件对话框不可见
        Dim aFile
        Dim aFileName = getFilePath("选定文件")
        TopMost = True
        ' A cancelled dialog returns a non-array, so nothing is created.
        If Not IsArray(aFileName) Then Exit Sub
        On Error GoTo myerr
        Dim filename As String
        Dim i As Integer, yj_c As Integer
        Dim yj_r As Long, lastRow As Long
        Dim sheetA, book_B
        Dim sheet_names = Split(TextBox1.Text, "|")
        Dim book_A = xlApp.Workbooks.Add

        new_Share.AddNewBook(UBound(sheet_names) + 1)

        Dim sstr As String
        ' Sheet i+1 gets the i-th name, so a repeated name leaves its sheet unrenamed: "A|B|A"
        ' names sheets 1 and 2 "A" and "B", and sheet 3 keeps its default name.
        For i = 0 To UBound(sheet_names)
            sstr = sheet_names(i)
            If dic.exists(sstr) = False Then
                book_A.Sheets(i + 1).name = sstr
                dic(sstr) = 0
            End If
        Next
        xlApp.ScreenUpdating = False '关闭屏幕刷新
        xlApp.DisplayAlerts = False '关闭系统警告对话框
        For Each aFile In aFileName
            filename = aFile.ToString()
            book_B = xlApp.Workbooks.Open(filename)
            For Each sheetA In book_B.sheets
                sstr = sheetA.name
                If dic.exists(sstr) = True Then
                    ' k counts matched sheets across all files; a total of zero means nothing was
                    ' merged.
                    k = k + 1
                    lastRow = book_A.sheets(sstr).range("a65536").end(3).row
                    ' A last row of 1 with an empty A1 is taken as an empty sheet, so the first block
                    ' starts at row 1; later blocks start one row below column A's last filled cell.
                    If lastRow = 1 AndAlso Len(book_A.sheets(sstr).range("a1").text) = 0 Then
                        lastRow = 1
                    Else
                        lastRow = lastRow + 1
                    End If
                    yj_r = new_Share.GetMaxR(sheetA)
                    yj_c = new_Share.GetMaxC(sheetA)

                    '复制并粘贴 
                    book_A.sheets(sstr).range("a" & CStr(lastRow)).resize(yj_r).value = book_B.name
                    sheetA.range(sheetA.range("a1"), sheetA.cells(yj_r, yj_c)) _
                    .copy(book_A.sheets(sstr).range("b" & CStr(lastRow)))
                End If
            Next
            ' Sources are closed unsaved, since nothing is written to them.
            book_B.close(False)
            book_B = Nothing
        Next
        xlApp.DisplayAlerts = True '打开系统警告对话框
        xlApp.ScreenUpdating = True '打开屏幕刷新
        ' Names are saved only on the success path, never after an error.
        Call mSaveSetting("多表格分别合并_合并条件", TextBox1.Text)
        If k = 0 Then
            ' With no matches, the new workbook is discarded and the form stays open for another
            ' try.
            book_A.close(False)
            Msgboxa("未找到和以下名称相同的表格" & Join(dic.keys, vbLf), 1)
        Else
            Msgboxa("合并完成", 1)
            Me.Dispose()
        End If

        Exit Sub
myerr:
        Msgboxa(Err.Description, 1)
        If Not book_B Is Nothing Then book_B.close(False)
        xlApp.DisplayAlerts = True '打开系统警告对话框
        xlApp.ScreenUpdating = True '打开屏幕刷新
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim dic = CreateObject("scripting.dictionary")
        Dim Sheet
        For Each Sheet In xlApp.ActiveWorkbook.Sheets
            dic(Sheet.name) = 0
        Next
        ' The dictionary drops duplicate sheet names, and the "|" join gives the format that
        ' Button1 splits.
        TextBox1.Text = Join(dic.keys, "|")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call ViewToolHelp(Me.Name)
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
