''' <summary>
''' Shades every Nth row of the active Excel selection, using either direct interior colors or a
''' single conditional-format rule. The form restores its last choices on load, which are the step,
''' the method, the color and whether to clear old fills. It redraws a ten-cell preview whenever the
''' step or color changes. Clicking Button2 saves those choices first and then runs 开始标色, which
''' checks the selection, records it for undo, applies the shading and closes the form.
''' </summary>
Public Class 隔行标色
    Dim new_Share As M_Share

    '窗口加载
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me
            .StartPosition = FormStartPosition.CenterScreen        '窗体位置 中心
            .MaximizeBox = False '禁止最大化
            .MinimizeBox = False '禁止最小化
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle '禁止拖动
        End With

        With StepRow_Com
            .Items.AddRange({1, 2, 3, 4, 5, 6})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting(Me.Name & "_间隔行数", 1)
        End With
        If mGetSetting(Me.Name & "_标色方式", "条件格式") = "条件格式" Then
            ConditionalFormat_Rab.Checked = True
        Else
            NormalColor_Rab.Checked = True
        End If

        ' The color is stored as the string of its ARGB integer, as SaveSet writes it, and it is
        ' converted back here; with no saved value the button starts gray.
        If mGetSetting(Me.Name & "_颜色", "") <> "" Then
            Dim csValue As String = mGetSetting(Me.Name & "_颜色", "")
            Color_Btn.BackColor = Color.FromArgb(csValue)
        Else
            Color_Btn.BackColor = Color.Gray
        End If
        DeleteColor_Chk.Checked = mGetSetting(Me.Name & "_删除原背景颜色", True)
    End Sub

    ''' <summary>
    ''' Setting BackColor in code also fires this, so the load step and the color dialog both
    ''' refresh the preview.
    ''' </summary>
    Private Sub Color_Btn_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Color_Btn.BackColorChanged
        预览颜色()
    End Sub

    '选择颜色
    Private Sub Color_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color_Btn.Click
        With ColorDialog1
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then Color_Btn.BackColor = ColorDialog1.Color
        End With
    End Sub

    Private Sub Preview9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Preview9.Click

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Settings are written before shading, so they persist even when 开始标色 rejects the
        ' selection.
        SaveSet()
        开始标色()
    End Sub

    '开始标色
    Sub 开始标色()
        On Error GoTo err_

        ' Excel's Interior.Color takes an OLE (BGR) color value, not a .NET ARGB value.
        Dim fColor As Integer = ColorTranslator.ToOle(Color_Btn.BackColor)
        Dim Dk As Long, i As Long
        Dim setRng As Object = xlApp.Selection, m As Integer

        ' m is the period: the chosen gap plus the one shaded row.
        m = Val(StepRow_Com.Text) + 1

        ' The selection must be a single area, must not be the whole sheet, and must have at least
        ' two rows.
        If setRng.areas.count > 1 Then Msgboxa("不能在多个选区中运行该功能", 1) : Exit Sub
        If setRng.address = xlApp.Cells.Address Then Msgboxa("无法对整个工作表进行设置", 1) : Exit Sub

        If setRng.Rows.Count = 1 Then Msgboxa("选择的区域只有一行", 1) : Exit Sub

        If NormalColor_Rab.Checked Then
            xlApp.ScreenUpdating = False
            Dim d As Long, f As Long, c As Integer, n As Integer
            d = setRng.Rows(1).Row
            f = d + setRng.Rows.Count - 1
            c = setRng.Columns(1).Column
            n = c + setRng.Columns.Count - 1
            ' The selection is recorded before any fill is changed, and SetOnUndo runs after the
            ' changes.
            SaveToXmlRng(setRng)


            ' -4142 is Excel's xlColorIndexNone, which clears the existing fill.
            If DeleteColor_Chk.Checked Then setRng.Interior.ColorIndex = -4142
            For Dk = d To f
                ' i counts from 0, so the first selected row is always shaded. For rows 5–12 with
                ' step 1 (m=2), rows 5, 7, 9 and 11 are shaded.
                If (i Mod m) = 0 Then

                    xlApp.Range(xlApp.Cells(Dk, c), xlApp.Cells(Dk, n)).Interior.Color = fColor
                End If
                i = i + 1
            Next

            xlApp.ScreenUpdating = True
            SetOnUndo()
            Me.Dispose()
        End If

        If ConditionalFormat_Rab.Checked Then
            With setRng
                ' .Parent.Parent is the workbook, and shared workbooks are refused here.
                If .Parent.Parent.MultiUserEditing Then
                    MsgBox("条件格式不能在共享工作簿中使用。", vbCritical, Me.Name) : Exit Sub
                End If

                If .FormatConditions.Count <> 0 Then
                    If MsgBox("选择的区域已经存在条件格式" & vbCrLf & vbCrLf & "是否删除已设置的条件格式", vbYesNo + vbQuestion, Me.Name) = vbYes Then
                        .FormatConditions.Delete
                    End If
                End If
                xlApp.ScreenUpdating = False
                Dim fml As String
                SaveToXmlRng(setRng)
                ' This clearing happens even if the user declined to delete the existing
                ' conditional formats.
                If DeleteColor_Chk.Checked Then setRng.Interior.ColorIndex = -4142


                ' Each case builds MOD(ROW()-firstRow, m)+1<=1, which is true only where the row
                ' offset is a multiple of m, matching the direct-color pattern. For a selection
                ' starting at row 5 with step 2, rows 5, 8 and 11 match.
                Select Case m - 1
                    Case Is = 0
                        fml = "=MOD(ROW()-" & .Row & ",1*1)+1<=1"
                    Case Is = 1
                        fml = "=MOD(ROW()-" & .Row & ",2*1)+1<=1"
                    Case Is = 2
                        fml = "=MOD(ROW()-" & .Row & ",3*1)+1<=1"
                    Case Is = 3
                        fml = "=MOD(ROW()-" & .Row & ",4*1)+1<=1"
                    Case Is = 4
                        fml = "=MOD(ROW()-" & .Row & ",5*1)+1<=1"
                    Case Is = 5
                        fml = "=MOD(ROW()-" & .Row & ",6*1)+1<=1"
                    Case Is = 6
                        fml = "=MOD(ROW()-" & .Row & ",7*1)+1<=1"
                End Select


                ' Type 2 is an expression-based condition. The newly added rule is the last in the
                ' collection, which is why it is colored by index Count.
                .FormatConditions.Add(Type:=2, Formula1:=fml)
                With .FormatConditions(.FormatConditions.Count).Interior
                    .Color = fColor
                End With

                xlApp.ScreenUpdating = True
                SetOnUndo()
                Me.Dispose()
            End With
        End If

        Exit Sub
err_:
        ' Screen updating is turned back on here, so an error does not leave Excel frozen.
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    '保存设置
    Sub SaveSet()
        mSaveSetting(Me.Name & "_间隔行数", StepRow_Com.Text)
        mSaveSetting(Me.Name & "_删除原背景颜色", DeleteColor_Chk.Checked)

        mSaveSetting(Me.Name & "_颜色", Color_Btn.BackColor.ToArgb.ToString)

        If ConditionalFormat_Rab.Checked Then
            mSaveSetting(Me.Name & "_标色方式", "条件格式")   '标色方式
        Else
            mSaveSetting(Me.Name & "_标色方式", "普通颜色")   '标色方式
        End If
    End Sub

    '预览颜色
    Sub 预览颜色()
        Dim i As Integer, sCol As Object
        Dim m As Integer = Val(StepRow_Com.Text)

        If m > 0 Then
            m = m + 1
            sCol = Color_Btn.BackColor
            ' The first ten controls in GroupBox1 act as preview rows. Index 0 and every m-th
            ' control after it get the color; with step 2, controls 0, 3, 6 and 9 are colored.
            For i = 0 To 9
                GroupBox1.Controls(i).BackColor = Color.White
                If (i Mod m) = 0 Then GroupBox1.Controls(i).BackColor = sCol
            Next
        End If

    End Sub

    Private Sub StepRow_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepRow_Com.SelectedIndexChanged

    End Sub

    Private Sub StepRow_Com_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StepRow_Com.SelectedValueChanged
        预览颜色()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub

End Class
