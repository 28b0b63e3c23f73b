''' <summary>
''' A Windows form that applies duplicate-value handling to one Excel range through the host
''' application in M_Main. On load the range defaults to the current multi-cell selection, or to the
''' range from new_Share.GetUsedToRng; the picker button replaces it with a single-area range. The
''' confirm button adds either a highlight-duplicates conditional format or a COUNTIF validation
''' rule, then disposes the form. The clear button strips all conditional formats and validation
''' from the range.
''' </summary>
Public Class 限制或标记重复单元格

    Dim new_Share As New M_Share

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        ' A single selected cell is not used as the target; the range from GetUsedToRng is used
        ' instead.
        If M_Main.xlApp.Selection.count > 1 Then
            Range_Text.Text = M_Main.xlApp.Selection.address
        Else
            Range_Text.Text = new_Share.GetUsedToRng(Nothing).address
        End If

        ' The address box stays disabled so the address changes only through the picker.
        Range_Text.Enabled = False
        MarkColor_Rad.Checked = True
    End Sub

    Private Sub GetRange_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetRange_Btn.Click
        ' TopMost is dropped so the Excel InputBox can appear above the form, and it is restored
        ' on every exit path.
        Me.TopMost = False
        ' Type 8 returns a Range object; on Cancel it returns False, which IsReference rejects.
        Dim myRng = M_Main.xlApp.InputBox("请选择需要处理的单元格", Me.Name, , , , , , 8)
        If IsReference(myRng) = False Then
            Me.TopMost = True
            Exit Sub
        End If
        If myRng.areas.count > 1 Then
            M_Main.Msgboxa("不能选择多重区域", 1)
            Me.TopMost = True
        Else
            Range_Text.Enabled = True
            Range_Text.Text = myRng.address
            Range_Text.Enabled = False
            Me.TopMost = True
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Err
        If Range_Text.Text = "" Then
            MsgBox("区域不能为空")
            Exit Sub
        End If
        If MarkColor_Rad.Checked = True Then
            重复值标颜色()
        Else
            不允许录入重复值()
        End If
        ' The form closes only after success; any error jumps to Err, shows its description and
        ' leaves the form open.
        Me.Dispose()
        Exit Sub
Err:
        MsgBox(Err.Description)
    End Sub

    Sub 重复值标颜色()
        Dim myAdress As String = Range_Text.Text
        With M_Main.xlApp.Range(myAdress)
            .FormatConditions.AddUniqueValues()
            ' The new rule is added last, and SetFirstPriority moves it to index 1, which is what
            ' the next With targets.
            .FormatConditions(.FormatConditions.Count).SetFirstPriority()
            With .FormatConditions(1)
                .DupeUnique = 1
                .Interior.Color = 13551615
                .StopIfTrue = False
            End With
        End With
        M_Main.Msgboxa(myAdress & " 中已添加条件格式监控，有重复值会自动标记为粉色", 1)
    End Sub
    Sub 不允许录入重复值()
        Dim myAdress As String = Range_Text.Text
        Dim myRng As Object = M_Main.xlApp.Range(myAdress)
        With myRng.Validation
            ' Any existing rule is removed first so that Add installs this one as the range's only
            ' validation.
            .Delete()
            ' The range is absolute and the first cell relative, so each cell checks itself. For
            ' A1:A10 the formula is =COUNTIF($A$1:$A$10,A1)=1, and a value already present is
            ' stopped.
            .Add(Type:=7, AlertStyle:=1, Operator:=1, _
                Formula1:="=COUNTIF(" & myRng.Address & "," & myRng.Cells(1).Address(0, 0) & ")=1")
            .ErrorTitle = "重复警告"
            .ErrorMessage = "不能输入重复值"
        End With
        M_Main.Msgboxa(myAdress & " 中已添加在效性监控，有重复值会提示不让输入", 1)
    End Sub

    Private Sub MarkColor_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkColor_Rad.CheckedChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim myAdress As String = Range_Text.Text
        If myAdress = "" Then
            MsgBox("区域不能为空")
            Exit Sub
        End If
        With M_Main.xlApp.Range(myAdress)
            ' This removes every conditional format and validation on the range, not only those
            ' added here.
            .FormatConditions.Delete()
            .Validation.Delete()
        End With
        M_Main.Msgboxa(myAdress & " 中的监控已清空", 1)
    End Sub
End Class
