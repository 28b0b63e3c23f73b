' Builds a new workbook whose columns come from an ordered list the user assembles on this form.
' L1 shows the current sheet's column titles, and L2 holds the chosen sequence, filled by
' double-click, by the add-all button or by typed titles. The buttons reorder, remove or clear L2
' rows. When the build runs, each L2 row becomes one column of the new sheet: entries starting
' with 【 and a capital letter copy that whole source column, and any other entry is written as a
' plain header.
Imports Microsoft.Office.Interop
Public Class 表格按列重新组合成新表

    Dim new_Share As New M_Share
    Dim dic
    Private Sub 表格按列重新组合成新表_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '设置窗体弹出的位置
            .MaximizeBox = False                            '设置窗体无最大化按钮
            .MinimizeBox = False                            '设置窗体无最小化按钮
            .FormBorderStyle = FormBorderStyle.FixedSingle '窗体静止改变大小
        End With
        ' L2 must be set up before the titles are loaded into L1.
        InitializationListView()
        加载当前表格标题()
    End Sub


    ''' <summary>
    ''' 初始化列表框
    ''' </summary>
    ''' <remarks></remarks>
    Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            .Columns.Add("列号(双击添加)", 200, HorizontalAlignment.Center)
        End With

        With L2
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            .Columns.Add("列号", 40, HorizontalAlignment.Center)
            .Columns.Add("标题来源(双击删除)", 200, HorizontalAlignment.Left)
            .HideSelection = False

        End With
        dic = CreateObject("scripting.dictionary")

    End Sub
    Sub 加载当前表格标题()
        ' The loop reads c_arr from 0 to C-1, so c_arr must hold at least C titles.
        Dim C As Integer = new_Share.GetMaxC(Nothing)
        Dim c_arr = new_Share.GetColumnTitle("", "")
        With L1
            For i = 0 To C - 1
                .Items.Add(c_arr(i))
            Next
        End With
    End Sub

    Private Sub L1_DoubleClick(sender As Object, e As EventArgs) Handles L1.DoubleClick
        ' The new row's first column is its 1-based position: with 3 rows already present it gets
        ' 4, and the L1 text goes into the title column.
        With L2.Items.Add(L2.Items.Count + 1)
            .SubItems.Add(L1.SelectedItems(0).Text)
        End With
    End Sub

    Private Sub L2_DoubleClick(sender As Object, e As EventArgs) Handles L2.DoubleClick

        If L2.Items.Count > 0 Then
            ' Removing a row leaves gaps in the numbering, so the remaining rows are renumbered.
            ' Deleting row 2 of 3 turns the old row 3 into row 2.
            L2.Items.Remove(L2.SelectedItems(0))
            重新列序号()
        End If


    End Sub

    Sub 重新列序号()
        With L2
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    .Items(i).Text = i + 1
                Next
            End If
        End With
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        With L1
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    ' Appends every L1 title in order after any rows already in L2, numbering each
                    ' one from the current count.
                    With L2.Items.Add(L2.Items.Count + 1)
                        .SubItems.Add(L1.Items(i).Text)
                    End With
                Next
            End If
        End With

    End Sub

    Private Sub L2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L2.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        With L2
            If .Items.Count > 0 Then
                Dim Index = .SelectedItems(0).Index '获取当前选项的索引
                If Index > 0 Then '如果选择的不是第一项，那么就可以上移
                    Dim A As String = .SelectedItems(0).SubItems(1).Text '临时保存
                    ' Only the title texts swap places with the first row; the row numbers in
                    ' column 0 stay as they are.
                    .SelectedItems(0).SubItems(1).Text = .Items(0).SubItems(1).Text '先将第一项的值赋给选择项
                    .Items(0).SubItems(1).Text = A '将临时值循环到第一项
                    .Items(Index).Selected = False '取消当前所选
                    .Items(0).Selected = True '第一项被选择
                End If
            End If
        End With
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        With L2
            If .SelectedItems.Count > 0 Then
                Dim Index = .SelectedItems(0).Index '获取当前选项的索引
                If Index > 0 Then '如果选择的不是第一项，那么就可以上移
                    Dim A As String = .SelectedItems(0).SubItems(1).Text '临时保存
                    ' Moves the selection up by swapping title text with the row above while the
                    ' numbering stays fixed. Selection follows the moved title, so repeated clicks
                    ' keep raising the same entry.
                    .SelectedItems(0).SubItems(1).Text = .Items(Index - 1).SubItems(1).Text '选择项的上一项的值赋给选择项
                    .Items(Index - 1).SubItems(1).Text = A '将临时值循环到选择项的上一项
                    .Items(Index).Selected = False '取消当前所选
                    .Items(Index - 1).Selected = True '选择项的上一项被选择
                End If
            End If
        End With
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        With L2
            If .SelectedItems.Count > 0 Then
                Dim Index = .SelectedItems(0).Index '获取当前选项的索引
                ' The last row cannot move down, because it has no row Index+1.
                If Index < .Items.Count - 1 Then '如果选择的不是最后一项，那么就可以下移
                    Dim A As String = .SelectedItems(0).SubItems(1).Text '临时保存
                    .SelectedItems(0).SubItems(1).Text = .Items(Index + 1).SubItems(1).Text '选择项的下一项的值赋给选择项
                    .Items(Index + 1).SubItems(1).Text = A '将临时值循环到选择项的下一项
                    .Items(Index).Selected = False '取消当前所选
                    .Items(Index + 1).Selected = True '选择项的下一项被选择
                End If
            End If
        End With
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        L2.Items.Clear()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' TopMost is turned off while the input box is open so the form does not cover it, then
        ' restored.
        Me.TopMost = False
        ' Appending "" turns the result into a String. Cancelling the box also gives an empty
        ' string, which exits below.
        Dim xx = InputBox("请输入要添加的标题,如需一次输入多个标题，可以用|隔开", "插入新标题") & ""
        Me.TopMost = True

        If xx = "" Then Exit Sub

        ' Each piece becomes its own row. For example, "Name|Age" adds two rows, and "A||B" adds
        ' an empty title between them.
        Dim bt = Split(xx, "|")
        For i = 0 To UBound(bt)
            With L2.Items.Add(L2.Items.Count + 1)
                .SubItems.Add(bt(i))
            End With
        Next
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Any failure while building jumps to label a, which shows the error text.
        On Error GoTo a

        '第一步判断是否有参数，没有参数就退出
        If L2.Items.Count = 0 Then
            M_Main.Msgboxa("重组列表中没有内容，请先添加", 1)
            Exit Sub
        End If
        ' The source sheet is captured before Workbooks.Add, because the new workbook then becomes
        ' active and ActiveSheet points to it.
        Dim myst = xlApp.ActiveSheet

        Dim lieming$, mydc

        Dim newWb As Object = xlApp.Workbooks.Add '新建表格
        Dim newSt = xlApp.ActiveSheet
        With L2
            Dim title1$
            For i = 0 To .Items.Count - 1
                title1 = .Items(i).SubItems(1).Text
                If title1 Like "【[A-Z]*" Then

                    ' For example, "【C】Price" becomes "C:C" and "【AB】x" becomes "AB:AB", which are
                    ' whole-column addresses on the source sheet.
                    lieming = M_Main.Reg.RegexReplace(title1, "【([A-Z]+)】.*", "$1:$1")
                    mydc = myst.Columns(lieming) '拖列
                    ' The entry's position sets the target column: row i goes to column i+1,
                    ' starting at the first cell.
                    mydc.copy(newSt.cells(1, i + 1)) '粘列
                Else
                    ' Any other entry only writes its text into row 1 of that column, so the
                    ' column has a header and no data.
                    newSt.cells(1, i + 1).value = title1
                End If
            Next
        End With

        M_Main.Msgboxa("新表已组合完成", 1)
        ' The form closes only when the stored setting compares equal to True; otherwise it stays
        ' open for another build.
        If M_Main.mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If

        Exit Sub
a:
        MsgBox(Err.Description)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
