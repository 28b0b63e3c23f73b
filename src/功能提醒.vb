''' <summary>
''' Form where double-clicking the picture, or closing the form any way, calls mSaveSetting with
''' 功能提示开关 and 1; the double-click also disposes the form.
''' </summary>
Public Class 功能提醒

    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        mSaveSetting("功能提示开关", 1)
        Me.Dispose()
    End Sub

    Private Sub 功能提醒_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        mSaveSetting("功能提示开关", 1)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
