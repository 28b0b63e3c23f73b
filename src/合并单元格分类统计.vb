' A settings-driven Excel form that, for each merged block in one worksheet column, writes a
' statistic of the matching rows of a second column into a third column. Load fills three column
' pickers with titles from M_Share and preselects the active column, the one after it and the one
' after that. The button runs 开始合并, which chooses the operation from the selected tab, gets the
' merge and data ranges from M_Share, writes the results, and saves the separator setting.
Imports Microsoft.Office.Interop

Public Class 合并单元格分类统计
    Dim new_Share As New M_Share

    Private Sub 合并单元格分类统计_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        Dim ColumnTitleArray = new_Share.GetColumnTitle("", "")
        With MergColumn_Com
            .Items.AddRange(ColumnTitleArray)
            ' ColumnTitleArray is zero-based, so worksheet column N is at index N - 1.
            .Text = ColumnTitleArray(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With CountColumn_Com
            .Items.AddRange(ColumnTitleArray)
            .Text = ColumnTitleArray(xlApp.ActiveCell.Column)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With ResultColumn_Com
            .Items.AddRange(ColumnTitleArray)
            .Text = ColumnTitleArray(xlApp.ActiveCell.Column + 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始合并()
    End Sub


    Sub 开始合并()
        On Error GoTo Err_
        Dim 连接符 As String = mGetSetting("合并单元格分类统计_连接符", "、")

        Dim 选择分类 As String = ""
        ' The tab order fixes the operation: tabs 0 to 4 give Excel worksheet function names, and
        ' tabs 5 and 6 give the join and numbering modes.
        Select Case TabControl1.SelectedIndex
            Case 0
                选择分类 = "Sum"
            Case 1
                选择分类 = "Counta"
            Case 2
                选择分类 = "Average"
            Case 3
                选择分类 = "Max"
            Case 4
                选择分类 = "Min"
            Case 5
                选择分类 = "合并"
            Case 6
                选择分类 = "添加序号"
        End Select

        ' SelectedIndex is zero-based, so adding 1 gives the worksheet column number.
        Dim MergColumn As Integer = CInt(MergColumn_Com.SelectedIndex) + 1
        Dim CountColumn As Integer = CInt(CountColumn_Com.SelectedIndex) + 1
        Dim ResultColumn As Integer = CInt(ResultColumn_Com.SelectedIndex) + 1
        ' The loops walk cells in the merge column and reach the other columns with Offset, so
        ' these offsets are relative. With merge column B (2) and result column D (4), the offset
        ' is 2.
        Dim ResultColumnR As Integer = ResultColumn - MergColumn
        Dim CountColumnR As Integer = CountColumn - MergColumn
        Dim MergRng = new_Share.GetSelectColumnToRng(MergColumn, Nothing)
        If MergRng Is Nothing Then
            Msgboxa("合并单元格所在列没有数据", 1)
            Exit Sub
        End If
        Dim CountRng = new_Share.GetSelectColumnToRng(CountColumn, Nothing)
        If CountRng Is Nothing Then
            Msgboxa("需运算数据所在列没有数据", 1)
            Exit Sub
        End If
        Dim maxR As Long = new_Share.GetMaxR(Nothing)
        Dim ResultRng = xlApp.Cells(1, ResultColumn).resize(maxR)
        xlApp.ScreenUpdating = False
        ' This runs before anything is written to the result column, and SetOnUndo runs after the
        ' writes finish.
        SaveToXmlRng(ResultRng)

        Dim i As Long
        Dim rngItem

        If 选择分类 = "合并" Then
            连接符 = InputBox("请输入序号与单元格内容间连接符", "序号连接符", 连接符) & ""
            ' Every cell of a merged block resolves to the block's top-left cell, so the same
            ' joined text is written once for each row of the block.
            For Each rngItem In MergRng
                rngItem.MergeArea(1).Offset(, ResultColumnR) = 合并(连接符, rngItem.MergeArea(1).Offset(, CountColumnR).Resize(rngItem.MergeArea.Rows.Count, 1))
            Next
        ElseIf 选择分类 = "添加序号" Then
            连接符 = InputBox("请输入序号与单元格内容间连接符", "序号连接符", 连接符) & ""
            For Each rngItem In MergRng
                ' Only the top-left cell of a merged block holds a value, so a non-blank cell
                ' starts a new group and numbering restarts. A three-row block gives the prefixes
                ' 1, 2 and 3 on its rows.
                If rngItem.value <> "" Then
                    i = 0
                End If
                i = i + 1
                rngItem.Offset(, ResultColumnR).value = CStr(i) & 连接符 & rngItem.Offset(, CountColumnR).value
            Next
        Else
            For Each rngItem In MergRng
                ' For a block in rows 2 to 4 with data in column C, this evaluates Sum($C$2:$C$4).
                rngItem.MergeArea(1).Offset(, ResultColumnR).value = xlApp.Evaluate(选择分类 & "(" & rngItem.MergeArea(1).Offset(, CountColumnR).Resize(rngItem.MergeArea.Rows.Count, 1).Address & ")")
            Next
        End If
        xlApp.ScreenUpdating = True

        Msgboxa("合并完成", 1)
        SetOnUndo()
        mSaveSetting("合并单元格分类统计_连接符", 连接符)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If
        Exit Sub
' Screen updating is turned back on here so that a failure does not leave Excel frozen.
Err_:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' Blank displayed texts are skipped, so no separators are doubled. The cells "a", "" and "b"
    ''' joined with "、" give "a、b", and an all-blank range gives "".
    ''' </summary>
    Function 合并(ByVal JoinT As String, ByVal MergRng As Object) As Object
        Dim RT As String = ""
        Dim rngT As String
        Dim rngItem

        For Each rngItem In MergRng
            rngT = rngItem.text

            If rngT <> "" Then
                If RT = "" Then
                    RT = rngT
                Else
                    RT = RT & JoinT & rngT
                End If
            End If
        Next
        Return RT
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub MergColumn_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergColumn_Com.SelectedIndexChanged

    End Sub
End Class
