''' <summary>Shows a form owned by the Excel window whose handle it is given, so it stays on top of it.</summary>
Public Class formTop
    Implements System.Windows.Forms.IWin32Window
    Private ReadOnly mHandle As IntPtr

    Public Sub New(ByVal hwnd As Integer)
        mHandle = New IntPtr(hwnd)
    End Sub

    Public ReadOnly Property Handle As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return mHandle
        End Get
    End Property

    Public Sub Show(ByVal form As System.Windows.Forms.Form)
        Dim owner As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(mHandle)
        If TypeOf owner Is System.Windows.Forms.Form Then
            form.Show(owner)
        Else
            form.Show()
        End If
    End Sub
End Class
