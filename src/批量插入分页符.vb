''' <summary>
''' Form that adds horizontal page breaks to the active Excel sheet in one of three ways: every N
''' rows from a start row, above each row whose cell in a chosen column matches a Like pattern, or
''' wherever a chosen column's value changes. Each insert first clears existing breaks with
''' ResetAllPageBreaks and turns screen updating off while it adds breaks. On success the handler
''' disposes the form, and the first two modes save their input under keys prefixed with mToolName.
''' Load fills both column lists and restores the saved row count and pattern.
''' </summary>
Public Class 批量插入分页符
    ''' <summary>
    ''' Prefix for setting keys; it is set in Load, before any insert handler saves with it.
    ''' </summary>
    Dim mToolName As String '工具名称，用于保存配置
    Dim new_Share As New M_Share

    '帮助
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub 批量插入分页符_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False    '最大化
            .MinimizeBox = False    '最小化
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        mToolName = Me.Name

        Dim myTextArr = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(myTextArr)
            ' Excel columns are 1-based but the title array is 0-based, so a cursor in column 3
            ' preselects myTextArr(2).
            .Text = myTextArr(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With Column1_Com
            .Items.AddRange(myTextArr)
            .Text = myTextArr(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        ' Falls back to 10 rows when nothing has been saved yet.
        Row_Nud.Value = mGetSetting(mToolName & "_按行数", CStr(10))
        RangeText_Text.Text = mGetSetting(mToolName & "_按内容", "")
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    '按行数插入分页符
    Private Sub insert1_Btn_Click(sender As Object, e As EventArgs) Handles insert1_Btn.Click
        On Error GoTo L0


        Dim eRow As Long = Convert.ToInt64(Row_Nud.Value)
        Dim startR As Long = Convert.ToInt64(StartR_Nud.Value)
        ' A zero step would never advance the loop, so it is rejected here.
        If eRow = 0 Then
            Msgboxa("未设置行数", 1)
            Exit Sub
        End If

        Dim Maxr As Long = new_Share.GetMaxR(Nothing)
        If startR > Maxr Then
            Msgboxa("起始行不能大于最大行数", 1)
            Exit Sub
        End If

        xlApp.ScreenUpdating = False
        xlApp.ActiveSheet.ResetAllPageBreaks
        With xlApp.ActiveWindow.SelectedSheets.HPageBreaks
            ' Example: startR=1, eRow=10, Maxr=35 gives i=1, 11, 21, 31, so breaks go above rows
            ' 11, 21 and 31.
            For i = startR To Maxr Step eRow
                ' No break at startR itself, so the first block begins there.
                If i > startR Then .Add(xlApp.Range("A" & i))
            Next
        End With
        xlApp.ScreenUpdating = True
        Msgboxa("插入完成", 1)

        '保存设置
        mSaveSetting(mToolName & "_按行数", CStr(eRow))
        Dispose()
        Exit Sub
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    '按内容插入
    Private Sub insert2_Btn_Click(sender As Object, e As EventArgs) Handles insert2_Btn.Click
        On Error GoTo L0

        Dim myText = RangeText_Text.Text
        Dim Maxr As Long = new_Share.GetMaxR(Nothing)
        ' An empty selection gives SelectedIndex -1, so mycolumn becomes 0 and is caught below.
        Dim mycolumn = Column_Com.SelectedIndex + 1
        Dim isHave As Boolean

        If myText = "" Then
            Msgboxa("未设置内容", 1)
            Exit Sub
        End If

        If mycolumn = 0 Then
            Msgboxa("未选择内容所在列", 1)
            Exit Sub
        End If
        Dim myRng = new_Share.GetSelectColumnToRng(mycolumn, Nothing)
        If myRng Is Nothing Then
            Msgboxa("所选择列中没有数据", 1)
            Exit Sub
        End If

        ' A multi-cell Range.Value is a 2D array indexed from 1, read here as (row, 1).
        Dim myArr = myRng.value
        xlApp.ScreenUpdating = False
        xlApp.ActiveSheet.ResetAllPageBreaks
        With xlApp.ActiveWindow.SelectedSheets.HPageBreaks
            For i = 1 To Maxr
                ' Like accepts wildcards, so the pattern "Total*" matches "Total A"; i > 1 keeps a
                ' break from being placed above the first row.
                If myArr(i, 1) Like myText And i > 1 Then
                    .Add(xlApp.Range("A" & i))
                    isHave = True
                End If
            Next
        End With
        xlApp.ScreenUpdating = True
        If Not isHave Then
            Msgboxa(mycolumn & "列中没有找到【" & myText & "】内容", 1)
        Else
            Msgboxa("插入完成", 1)
        End If


        '保存设置
        mSaveSetting(mToolName & "_按内容", myText)
        Dispose()
        Exit Sub
L0:
        ' Restores screen updating before the error is shown.
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    '按每个不同内容单元格插入
    Private Sub insert3_Btn_Click(sender As Object, e As EventArgs) Handles insert3_Btn.Click
        On Error GoTo L0


        Dim Maxr As Long = new_Share.GetMaxR(Nothing)
        Dim mycolumn = Column1_Com.SelectedIndex + 1
        Dim isHave As Boolean

        If mycolumn = 0 Then
            Msgboxa("未选择内容所在列", 1)
            Exit Sub
        End If
        Dim myRng = new_Share.GetSelectColumnToRng(mycolumn, Nothing)
        If myRng Is Nothing Then
            Msgboxa("所选择列中没有数据", 1)
            Exit Sub
        End If

        Dim myArr = myRng.value
        If Maxr < 2 Then
            Msgboxa("当前表格数据很少，不能运行工具", 1)
            Exit Sub
        End If

        xlApp.ScreenUpdating = False
        xlApp.ActiveSheet.ResetAllPageBreaks
        With xlApp.ActiveWindow.SelectedSheets.HPageBreaks
            ' Starts at 3, so a change between rows 1 and 2 adds no break; values A,A,B in rows 2
            ' to 4 give one break above row 4.
            For i = 3 To Maxr
                If myArr(i, 1) <> myArr(i - 1, 1) Then
                    .Add(xlApp.Range("A" & i))
                    isHave = True
                End If
            Next
        End With
        xlApp.ScreenUpdating = True
        If Not isHave Then
            Msgboxa(mycolumn & "列中没有找到不一样的内容", 1)
        Else
            Msgboxa("插入完成", 1)
        End If


        Dispose()
        Exit Sub
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    '删除所有分页符
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Runs only after the user confirms with Yes; ResetAllPageBreaks removes the manual breaks
        ' on the active sheet.
        If MsgBox("是否删除当前表格中的所有分页表", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes Then
            xlApp.ActiveSheet.ResetAllPageBreaks
            Msgboxa("删除完成", 1)
        End If
    End Sub

    Private Sub StartR_Nud_ValueChanged(sender As Object, e As EventArgs) Handles StartR_Nud.ValueChanged

    End Sub
End Class
