''' <summary>
''' A form that places Excel check boxes or option buttons over every cell of the current selection,
''' labelling them from text split on "|". On load it restores the last check state, label text and
''' control type from saved settings, and a finished insert writes them back through SaveSet.
''' Controls whose top-left cell lies in the selection are deleted before inserting, and a separate
''' button deletes them on demand. Toggling the check-state box pushes its value onto the
''' selection's existing form controls, and the label text can be filled by picking a range of
''' cells.
''' </summary>
Public Class 批量插入复选框
    Private mToolName As String
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '窗体居中位置
            .MaximizeBox = False  '设置窗体大小不能调整
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        mToolName = Me.Name '可以直接命名(强烈建议不用改变这个名称)

        '读取保存的记录
        RemoveHandler Select_Chk.CheckedChanged, AddressOf Select_Chk_CheckedChanged
        Select_Chk.Checked = mGetSetting(mToolName & "-勾选状态", True)
        AddHandler Select_Chk.CheckedChanged, AddressOf Select_Chk_CheckedChanged
        Text_Text.Text = mGetSetting(mToolName & "-显示文本", "文本")
        Check_Rab.Checked = mGetSetting(mToolName & "-复选框", True)

        ' The default-state box only matters for check boxes, so it is hidden when option buttons
        ' are chosen.
        If Check_Rab.Checked = True Then
            Select_Chk.Visible = True
        Else
            Select_Chk.Visible = False
        End If
    End Sub
    Private Sub Range_Text_TextChanged(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim mStrArr, Cel, Sht, mCount As Object
        Dim i As Integer
        Dim Top, Width, Left, Height As Integer
        Dim mTxt As String
        Dim mIsCheck As Boolean
        mTxt = Text_Text.Text
        If mTxt = "" Then
            Msgboxa("文本内容不能为空", 1)
            Exit Sub
        End If

        ' For example, "Yes|No" gives a two-element array with UBound 1.
        mStrArr = Split(mTxt, "|")

        Sht = xlApp.Selection

        '删除已有的复选框或单选框
        If xlApp.ActiveSheet.Shapes.count > 0 Then
            ' Every shape whose top-left cell falls inside the selection is removed, not only
            ' check boxes or option buttons.
            For Each cel In xlApp.ActiveSheet.Shapes
                If Not xlApp.Intersect(cel.TopLeftCell, Sht) Is Nothing Then
                    cel.Delete
                End If
            Next
        End If

        mIsCheck = Check_Rab.Checked
        SaveToXmlRng(sht)
        For Each Cel In Sht
            ' i starts at 0. Once the labels run out, mTxt keeps the last one, so "A|B" over four
            ' cells labels them A, B, B, B.
            If i <= UBound(mStrArr) Then
                mTxt = mStrArr(i)
            End If
            i = i + 1

            ' The control covers the cell exactly. The point values are stored in Integers, so
            ' fractional positions are rounded.
            With cel
                Height = .height
                Width = .width
                Top = .top
                Left = .left
            End With

            If mIsCheck Then
                mCount = xlApp.ActiveSheet.CheckBoxes.Add(Left, Top, Width, Height)
                With mCount
                    .Characters.Text = mTxt
                    .Value = Select_Chk.Checked
                End With
            Else
                mCount = xlApp.ActiveSheet.OptionButtons.Add(Left, Top, Width, Height)
                With mCount
                    .Characters.Text = mTxt
                End With
            End If
        Next

        ' Settings are saved only after a successful insert, because empty text exits before
        ' reaching this line.
        SaveSet()
        SetOnUndo()
    End Sub
    Public Sub SaveSet()
        mSaveSetting(mToolName & "-勾选状态", Select_Chk.Checked)
        mSaveSetting(mToolName & "-显示文本", Text_Text.Text)
        mSaveSetting(mToolName & "-复选框", Check_Rab.Checked)
    End Sub
    Private Sub Check_Rab_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Check_Rab.CheckedChanged
        If Check_Rab.Checked = True Then
            Select_Chk.Visible = True
        Else
            Select_Chk.Visible = False
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim cel
        If xlApp.ActiveSheet.Shapes.count > 0 Then
            For Each cel In xlApp.ActiveSheet.Shapes
                If Not xlApp.Intersect(cel.TopLeftCell, xlApp.Selection) Is Nothing Then
                    cel.Delete
                End If
            Next
        End If
    End Sub

    Private Sub Select_Chk_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Select_Chk.CheckedChanged
        Dim Chk
        Dim Iss As Boolean
        Iss = Select_Chk.Checked
        If xlApp.ActiveSheet.Shapes.count > 0 Then
            For Each Chk In xlApp.ActiveSheet.Shapes
                ' Type 8 covers all form controls, so option buttons in the selection are given
                ' the value as well.
                If Chk.Type = 8 Then
                    If Not xlApp.Intersect(Chk.TopLeftCell, xlApp.Selection) Is Nothing Then
                        Chk.OLEFormat.Object.Value = Iss
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim Cel, mCel
        Dim mTxt As String
        ' TopMost is dropped so Excel's range-picking InputBox (type 8) can be used, and every
        ' exit path turns it back on.
        Me.TopMost = False
        Cel = xlApp.InputBox("请选择需要做为文本的单元格", Me.Name, , , , , , 8)
        If Not IsReference(Cel) Then Me.TopMost = True : Exit Sub
        If Cel.areas.count > 1 Then
            Msgboxa("不能选择多重区域", 1)
            Me.TopMost = True
            Exit Sub
        End If
        ' The picked range may not hold more cells than the selection, so each label can land on a
        ' target cell.
        If Cel.count > xlApp.Selection.count Then
            MsgBox("不能选择超过当前选定单元格的个数")
            Me.TopMost = True
            Exit Sub
        End If

        For Each mCel In Cel
            ' The separator is skipped while mTxt is still empty, so leading blank cells produce
            ' no empty labels. For example, A1:A3 holding x, y, z gives "x|y|z".
            If mTxt = "" Then
                mTxt = mCel.value
            Else
                mTxt = mTxt & "|" & mCel.value
            End If
        Next
        Me.Text_Text.Text = mTxt
        Me.TopMost = True
    End Sub

    Private Sub Text_Text_CursorChanged(sender As Object, e As System.EventArgs) Handles Text_Text.CursorChanged
        Text_Text.Text = ""
    End Sub
    Private Sub Text_Text_TextChanged(sender As System.Object, e As System.EventArgs) Handles Text_Text.TextChanged

    End Sub
End Class
