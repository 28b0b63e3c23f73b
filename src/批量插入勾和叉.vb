''' <summary>
''' Form that writes a check mark or a cross into the whole current Excel selection, optionally
''' restricting those cells to a two-item dropdown. Loading fixes the window and preselects the
''' check mark, and the insert button runs the write.
''' </summary>
Public Class 批量插入勾和叉

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        ' Preselecting the check mark means an untouched form writes √.
        hook_Rad.Checked = True

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call M_Main.ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call 开始插入()
    End Sub

    Sub 开始插入()
        On Error GoTo Err

        Dim str As String
        If hook_Rad.Checked = True Then
            str = "√"
        Else
            str = "×"
        End If

        xlApp.Selection.Value = str

        If DropDownList_Chk.Checked = True Then
            ' Existing validation is deleted first because Excel raises an error when adding
            ' validation to cells that already have it; Type 3 is a list and AlertStyle 1 rejects
            ' other entries.
            With xlApp.Selection.Validation
                .Delete()
                .Add(Type:=3, AlertStyle:=1, Operator:=1, Formula1:="√,×")
            End With
        End If

        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If
        Exit Sub
' Any failure after On Error, such as a selection that is not a range, lands here and leaves the
' form open.
Err:
        Msgboxa(Err.Description, 1)
    End Sub
End Class
