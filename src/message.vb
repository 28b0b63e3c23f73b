''' <summary>
''' Message popup that closes itself once its tick count passes M_Main.TimeCount, or at once when
''' its text is clicked. The counter is reset on load and on close. The form's height follows the
''' message label's height.
''' </summary>
Public Class Message
    Dim iCount As Integer
    Private Sub MessageText_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Message_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        iCount = 0
    End Sub

    Private Sub Message_Load(sender As Object, e As EventArgs) Handles Me.Load
        iCount = 0
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        iCount = iCount + 1
        ' The popup disposes on tick TimeCount + 1, because the check is strictly greater than.
        If iCount > M_Main.TimeCount Then
            Dispose()
        End If
    End Sub

    Private Sub MessageText_Click_1(sender As Object, e As EventArgs) Handles MessageText.Click
        Timer1.Enabled = False
        Dispose()
    End Sub

    Private Sub Message_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Height = MessageText.Height
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
