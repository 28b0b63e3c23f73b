' Appends rows from a sheet of any open workbook to the bottom of the active sheet, matching
' columns by title text instead of by position. 加载表名 fills the sheet list for the chosen book, and
' 开始导入 reads both title rows, builds the target block in memory, then writes it in one assignment.
' Titles in the active sheet that never appear in the source title row are reported when the
' import finishes.
Imports System.ComponentModel
Public Class 导入其他表格内容到当前表


    ' 定义这个窗体中使用的 共享类
    Dim new_Share As New M_Share

    Private Sub Book_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Book_Com.SelectedIndexChanged

        '加载表格
        加载表名()

    End Sub

    ''' <summary>
    ''' The M_Share helper returns the sheet names as one newline-joined string, which is split into
    ''' combo items; the first name is preselected.
    ''' </summary>
    Sub 加载表名()
        Dim var_Book As String, var_AllSheet As String, var_Sheets  '定义变量

        var_Book = Book_Com.Text

        var_AllSheet = new_Share.GetSheetsNameToStr(var_Book)
        var_Sheets = Split(var_AllSheet, vbLf)

        With Sheet_Com
            .Items.Clear()
            .Items.AddRange(var_Sheets)
            .Text = var_Sheets(0)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        '执行导入
        开始导入()

    End Sub

    Sub 开始导入()
        ' Any runtime failure, such as a book or sheet name that no longer resolves, jumps to the
        ' message box at the end.
        On Error GoTo Err_Handle

        Dim var_Row As Long
        Dim var_ActiveSheetTitleRow As Integer
        Dim var_Arr
        Dim var_Book As String
        Dim var_title(0, 0)
        ' The first dictionary maps each active-sheet title to its 1-based column number. The
        ' second starts as a copy and ends holding only the titles never matched in the source.
        Dim var_ActiveSheet_dict = CreateObject("scripting.dictionary")
        Dim var_Input_dict = CreateObject("scripting.dictionary")
        var_Book = Book_Com.Text
        Dim var_InputTitleRow As Integer, k As Integer, var_ActiveSheet_MaxC As Integer, var_InputSheet_MaxC As Integer
        Dim var_ActiveSheet_MaxR As Long, var_InputSheet_MaxR As Long
        Dim var_Rng, var_InputSheet
        Dim i As Long
        var_InputSheet = xlApp.Workbooks(var_Book).Sheets(Sheet_Com.Text)

        '获取标题所在行
        var_InputTitleRow = InputTitleRow_Nud.Value
        var_ActiveSheetTitleRow = ActiveSheetTitle_Nud.Value

        '↓↓↓↓↓↓↓↓ 准备基础数据，确定当前表格的标题 ↓↓↓↓↓↓↓↓
        '获取当前表格中所有的标题项目
        var_Rng = new_Share.GetUsedToRng(Nothing)  '当前使用中的单元格
        If var_Rng Is Nothing Then
            Msgboxa("当前表格中没有数据，至少需要有一行标题 才可以导入", 1)
            Exit Sub
        End If

        var_ActiveSheet_MaxR = new_Share.GetMaxR(Nothing)
        var_ActiveSheet_MaxC = new_Share.GetMaxC(Nothing)

        If var_ActiveSheetTitleRow > var_ActiveSheet_MaxR Then
            Msgboxa("当前表格标题所在行不能大于当前表格数据的最大行", 1)
            Exit Sub
        End If

        ' Range values come back as a 1-based 2D array, so the titles are read as var_Arr(1, k).
        With xlApp.Cells(var_ActiveSheetTitleRow, 1)
            var_Arr = .resize(, var_ActiveSheet_MaxC + 1).value
        End With

        '对标题列表进行遍历————》确定现在表格中的标题都有哪些
        For k = 1 To var_ActiveSheet_MaxC
            ' Blank title cells are skipped. With a repeated title, the later column overwrites
            ' the earlier one in both dictionaries.
            If Len(var_Arr(1, k)) > 0 Then
                var_ActiveSheet_dict(var_Arr(1, k)) = k
                var_Input_dict(var_Arr(1, k)) = k
            End If
        Next

        '====开始导入 其他表格内容 到 当前表格执行 导入操作 ↓↓↓↓↓↓↓↓
        '上一过程中   var_ActiveSheet_dict   已经包括了 当前表格中所有的标题名称及对应的列号  ↓↓↓↓↓↓↓↓


        '获取要导入数据的表格的使用使用范围
        var_Rng = new_Share.GetUsedToRng(var_InputSheet)
        If var_Rng Is Nothing Then
            Msgboxa("要导入表格中没有数据", 1)
            Exit Sub
        End If

        var_InputSheet_MaxR = new_Share.GetMaxR(var_InputSheet) + 1   '这一行 加1  是为了防止有些单元格 是隐藏的
        var_InputSheet_MaxC = new_Share.GetMaxC(var_InputSheet)

        ' Because MaxR was raised by one, this check requires at least one row below the source
        ' title row.
        If var_InputTitleRow >= var_InputSheet_MaxR Then
            Msgboxa("要导入表格标题所在行不能大于该表格数据的最大行", 1)
            Exit Sub
        End If

        ' ↓↓↓↓↓↓↓↓ --获取--要导入的--工作表-值--并写入数组↓↓↓↓↓↓↓↓
        var_Arr = var_InputSheet.range("a1").resize(var_InputSheet_MaxR, var_InputSheet_MaxC).value

        ' The buffer is zero-based, so a title mapped to column 3 is stored at index 2.
        ReDim var_title(var_InputSheet_MaxR, var_ActiveSheet_MaxC)

        '数组 按当前表标题所在列 写入导入表的内容
        For i = var_InputTitleRow + 1 To var_InputSheet_MaxR
            For k = 1 To var_InputSheet_MaxC
                If var_ActiveSheet_dict.exists(var_Arr(var_InputTitleRow, k)) = True Then

                    If var_Input_dict.exists(var_Arr(var_InputTitleRow, k)) = True Then
                        var_Input_dict.Remove(var_Arr(var_InputTitleRow, k))
                    End If

                    ' A value starting with eleven digits gets a leading apostrophe so Excel keeps
                    ' it as text. For example, 12345678901234 is written as '12345678901234.
                    If var_Arr(i, k) Like "###########*" Then
                        var_title(var_Row, var_ActiveSheet_dict(var_Arr(var_InputTitleRow, k)) - 1) = "'" & var_Arr(i, k)
                    Else
                        var_title(var_Row, var_ActiveSheet_dict(var_Arr(var_InputTitleRow, k)) - 1) = var_Arr(i, k)
                    End If

                End If
            Next
            var_Row = var_Row + 1
        Next

        ' The destination block is handed to SaveToXmlRng before it is overwritten, and SetOnUndo
        ' runs only after the write, so keep this order.
        SaveToXmlRng(xlApp.Range("a" & var_ActiveSheet_MaxR + 1).Resize(var_Row, var_ActiveSheet_MaxC))

        ' ↓↓↓↓↓↓↓↓ 把处理好的数组 写入 工作表  ↓↓↓↓↓↓↓↓

        xlApp.Range("a" & var_ActiveSheet_MaxR + 1).Resize(var_Row, var_ActiveSheet_MaxC).Value = var_title

        SetOnUndo()
        '
        ' ↑↑↑↑↑↑↑↑ 把处理好的数组 写入 工作表  ↑↑↑↑↑↑↑↑
        '
        ' ↑↑↑↑↑↑↑↑ --获取--要导入的--工作表-值--并写入数组↑↑↑↑↑↑↑↑

        '存在没有匹配字段
        If var_Input_dict.Count > 0 Then
            Msgboxa("导入完成," & "以下标题在数据表中未找到：" & vbLf & vbLf & Join(var_Input_dict.keys, vbTab), 1)
        Else
            Msgboxa("导入完成", 1)
        End If

        ' The form closes by default unless the stored setting is False.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If

        Exit Sub
Err_Handle:

        Msgboxa(Err.Description, 1)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        '显示帮助
        ViewToolHelp(Me.Name)

    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub 导入其他表格内容到当前表_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        Dim var_Str_Books As String

        '工作薄
        var_Str_Books = new_Share.GetBooksNameToStr()

        ' The active workbook is preselected, and the list is locked to existing names so the
        ' workbook lookup always gets one of them.
        With Book_Com
            .Items.AddRange(Split(var_Str_Books, vbLf))
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub

End Class
