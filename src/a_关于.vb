' Dialog form that shows itself centered at a fixed size when it loads. Its two buttons each pass
' a link to OpenFolder. The first button then shows a message box with an extraction code, and the
' second disposes the form.
Imports System.Windows.Forms
Public Class a_关于

    Private Sub 关于_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen

            .MaximizeBox = False
            .MinimizeBox = False
            ' A FixedSingle border, together with the disabled maximize and minimize boxes, keeps
            ' the window at its designed size.
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim url As String
        url = "https://share.example/s/placeholder"
        OpenFolder(url)
        MsgBox("提取码：xxxx")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim url As String
        url = "http://forum.example/thread-0000000-1-1.html"
        OpenFolder(url)
        Dispose()
    End Sub
End Class
