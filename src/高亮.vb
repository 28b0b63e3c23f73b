' Turns this form into a small, semi-transparent, click-through tool window. On load it is shrunk
' to 10 by 10 and moved far above the screen, and each invalidation reapplies the extended styles
' and 100-of-255 opacity through the user32 calls.
Imports System.Runtime.InteropServices
Public Class 高亮
    ' 常量说明
    Const GWL_EXSTYLE As Integer = (-20)
    Const WS_EX_LAYERED As Integer = &H80000
    ''' <summary>
    ''' 128 is &amp;H80, the tool-window bit, which keeps the window off the taskbar.
    ''' </summary>
    Const WS_EX_TOOLWINDOW As Long = 128
    Const WS_EX_TRANSPARENT As Integer = &H20

    '常量和API函数声明
    Private Declare Function GetWindowLong Lib "user32" _
       Alias "GetWindowLongA" (ByVal hwnd As Integer, _
       ByVal nIndex As Integer) As Integer

    Private Declare Function SetWindowLong Lib "user32" _
       Alias "SetWindowLongA" (ByVal hwnd As Integer, _
       ByVal nIndex As Integer, _
       ByVal dwNewLong As Integer) As Integer

    Private Declare Function SetLayeredWindowAttributes Lib "user32" _
       (ByVal hwnd As Integer, ByVal crKey As Integer, _
       ByVal bAlpha As Byte, ByVal dwFlags As Integer) As Integer

    ' 设置窗体的分层透明效果
    Private Sub SetFormTranslucency(ByVal hwnd As Integer, _
       ByVal crKey As Integer, ByVal bAlpha As Byte, ByVal dwFlags As Integer)

        ' 获取原窗体样式
        Dim mStyle As Integer = GetWindowLong(hwnd, GWL_EXSTYLE)
        ' 添加新显示方式
        mStyle = mStyle Or WS_EX_LAYERED Or _
            WS_EX_TOOLWINDOW Or WS_EX_TRANSPARENT
        ' 设置窗体样式
        SetWindowLong(hwnd, GWL_EXSTYLE, mStyle)
        ' 设置色彩和不透明度
        SetLayeredWindowAttributes(hwnd, crKey, bAlpha, dwFlags)

    End Sub

    '称窗体设置为透明的
    Public Sub SetWindowTransparency(ByVal mHwnd As Integer)

        ' dwFlags 2 is LWA_ALPHA, so crKey 0 is ignored and only the alpha applies; 100/255 gives
        ' roughly 39% opacity.
        SetFormTranslucency(mHwnd, 0, 100, 2)

    End Sub

    Private Sub 高亮_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
        ' The styles are ORed in, so repeating this on every repaint leaves an already-set window
        ' unchanged.
        SetWindowTransparency(Me.Handle)
    End Sub

    Private Sub 高亮_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
     
        With Me
            ' A top of -5000 places the window outside the visible desktop.
            .Top = -5000
            .Width = 10
            .Height = 10
            .StartPosition = FormStartPosition.WindowsDefaultLocation
            .MaximizeBox = False
            .MinimizeBox = False
        End With
    End Sub
End Class
