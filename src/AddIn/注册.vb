''' <summary>Asks for the registration code of a record code and hands both to Activation.</summary>
Public Class 注册
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' RecordCode is read-only and filled by ShowAmountForm; only RegisterCode takes input.
    ''' </summary>
    Friend RecordCode As New TextBox With {.ReadOnly = True, .Left = 90, .Top = 15, .Width = 180}
    Friend RegisterCode As New TextBox With {.Left = 90, .Top = 50, .Width = 180}
    Friend WithEvents OK_Btn As New Button With {.Text = "注册", .Left = 195, .Top = 85}

    Public Sub New()
        Text = mTilte & " 注册"
        ClientSize = New System.Drawing.Size(290, 120)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(New Label With {.Text = "机器码", .Left = 15, .Top = 18, .AutoSize = True})
        Controls.Add(New Label With {.Text = "注册码", .Left = 15, .Top = 53, .AutoSize = True})
        Controls.AddRange({RecordCode, RegisterCode, OK_Btn})
    End Sub

    Private Sub OK_Btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Btn.Click
        ' Activation receives the record code, the typed code and "365". The form closes only when
        ' Reuse1 is True afterwards; otherwise it stays open for another attempt.
        Activation(RecordCode.Text, RegisterCode.Text, "365")
        If Reuse1 Then Close()
    End Sub
End Class
