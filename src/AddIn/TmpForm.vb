''' <summary>A hidden form whose picture box turns clipboard pictures into image files.</summary>
Public Class TmpForm
    Inherits System.Windows.Forms.Form
    Public PictureBox1 As New System.Windows.Forms.PictureBox

    Public Sub New()
        Controls.Add(PictureBox1)
    End Sub
End Class
