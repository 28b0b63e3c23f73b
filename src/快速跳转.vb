''' <summary>
''' Floating panel of four arrow buttons that move the Excel selection to an edge of the sheet, plus
''' a centre button for dragging the panel. Each arrow's MouseDown stores its mouse arguments in
''' mButton, and the Click that follows reads them to choose between a plain jump and a ToolsName
''' selection routine. Every arrow click first records the current Range address in LastDress, so a
''' double-click on any arrow can restore it. The panel's position is saved to settings when it is
''' dragged and read back on load.
''' </summary>
Public Class 快速跳转

    Private new_Share As New M_Share
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_SETICON As Integer = &H80
    Private Const HTCAPTION As Integer = 2
    Private Const WM_CLOSE As Integer = &H10
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpOperation As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpParameters As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Private Declare Function SetActiveWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    Private Const WM_QUERYENDSESSION = &H11
    Private Const WM_QUIT = &H12
    Private Const WM_DISTORY = 2
    ''' <summary>
    ''' Last MouseDown arguments from any arrow button; the Click handlers treat the right mouse
    ''' button the same as holding Ctrl.
    ''' </summary>
    Private mButton As MouseEventArgs
    Dim Frm_Left As Long
    Dim mToolName As String   '工具名称
    Private Sub 快速跳转_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            mToolName = .Name
        End With
        Me.Opacity = 0.3
        Dim Left As Long
        Dim Top As Long
        ' Stored coordinates come back as text and pass through Val; a Left of 0 or less keeps the
        ' centre-screen start, and Top is then ignored as well.
        Left = (Val(mGetSetting(mToolName & "_Left", 0)))
        Top = (Val(mGetSetting(mToolName & "_Top", 0)))
        If Left > 0 Then
            Me.Left = Left
            Me.Top = Top
        End If
        Frm_Left = Me.Left
    End Sub

    Private Sub UP_Btn_Click(sender As Object, e As EventArgs) Handles UP_Btn.Click
        ' Any COM error, such as having no workbook open, jumps to x and ends the handler
        ' silently, skipping the focus return.
        On Error GoTo x
        ' Only a cell range has an address to restore; selected shapes or charts leave the
        ' previous LastDress in place.
        If TypeName(xlApp.Selection) = "Range" Then
            LastDress = xlApp.Selection.address
        End If
        Dim r
        If (ISGetKey(VK_CONTROL)) Or (mButton.Button = MouseButtons.Right) Then
            Dim tool As New ToolsName
            tool.快速选择到最上一行()
        Else
            r = xlApp.ActiveCell.Column
            xlApp.Cells(1, r).select
        End If
        ' Hands activation back to the Excel window so keyboard input goes to the sheet rather
        ' than this panel.
        Call SetActiveWindow(xlApp.Hwnd) '置顶
x:
    End Sub

    Private Sub Down_Btn_Click(sender As Object, e As EventArgs) Handles Down_Btn.Click
        On Error GoTo x
        If TypeName(xlApp.Selection) = "Range" Then
            LastDress = xlApp.Selection.address
        End If
        Dim rr As Long
        Dim c As Integer

        If (ISGetKey(VK_CONTROL)) Or (mButton.Button = MouseButtons.Right) Then
            Dim tool As New ToolsName
            tool.快速选择到最后一行()
        Else
            c = xlApp.ActiveCell.Column
            ' GetMaxR gives the row to jump to; with the active cell in column 3 and a result of
            ' 120, Cells(120, 3) = C120 is selected. A result of 1 or less leaves the selection
            ' unchanged.
            rr = new_Share.GetMaxR(Nothing)
            If rr > 1 Then
                xlApp.Cells(rr, c).select
            End If
        End If
        Call SetActiveWindow(xlApp.Hwnd) '置顶
x:
    End Sub

    Private Sub Left_Btn_Click(sender As Object, e As EventArgs) Handles Left_Btn.Click
        On Error GoTo x
        If TypeName(xlApp.Selection) = "Range" Then
            LastDress = xlApp.Selection.address
        End If
        Dim rc As Long
        If (ISGetKey(VK_CONTROL)) Or (mButton.Button = MouseButtons.Right) Then
            Dim tool As New ToolsName
            tool.快速选择整行()
        Else
            rc = xlApp.ActiveCell.Row
            xlApp.Cells(rc, 1).select
        End If

        Call SetActiveWindow(xlApp.Hwnd) '置顶
x:
    End Sub

    Private Sub Right_Btn_Click(sender As Object, e As EventArgs) Handles Right_Btn.Click
        On Error GoTo x
        If TypeName(xlApp.Selection) = "Range" Then
            LastDress = xlApp.Selection.address
        End If
        Dim rr As Long
        Dim rc As Integer
        If (ISGetKey(VK_CONTROL)) Or (mButton.Button = MouseButtons.Right) Then
            Dim tool As New ToolsName()
            tool.快速选择整行()
        Else
            rc = xlApp.ActiveCell.Row
            ' Same pattern sideways: active row 5 and GetMaxC returning 8 selects Cells(5, 8) =
            ' H5; rr holds a column number here.
            rr = new_Share.GetMaxC(Nothing)
            If rr > 1 Then
                xlApp.Cells(rc, rr).select
            End If
        End If

        Call SetActiveWindow(xlApp.Hwnd) '置顶
x:
    End Sub

    Public Sub 全选()
        Dim rr As Long
        Dim rc As Integer
        rr = new_Share.GetMaxR(Nothing)
        rc = new_Share.GetMaxC(Nothing)
        ' Selects a block from A1 sized by the last row and column; 100 rows and 6 columns give
        ' A1:F100.
        xlApp.Range("A1").Resize(rr, rc).Select()
    End Sub

    Private Sub Center_Btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Center_Btn.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            ' Releasing capture and sending a non-client left-button-down on the caption lets
            ' Windows drag the form. SendMessage returns only after the drag ends, so the position
            ' saved next is where the panel was dropped.
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
            mSaveSetting(mToolName & "_Left", Me.Left)
            mSaveSetting(mToolName & "_Top", Me.Top)
        End If
        Frm_Left = Me.Left
    End Sub

    Private Sub Center_Btn_MouseMove(sender As Object, e As MouseEventArgs) Handles Center_Btn.MouseMove
        ' Also starts the caption drag when the mouse moves with the left button held, but does
        ' not save the position.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub
    Dim LastDress As String   '上一次选择的位置
    Private Sub Right_Btn_DoubleClick(sender As Object, e As EventArgs) Handles Right_Btn.DoubleClick, UP_Btn.DoubleClick, Left_Btn.DoubleClick, Down_Btn.DoubleClick
        On Error GoTo x
        ' Empty until an arrow click has recorded a Range address; an address that no longer
        ' resolves raises an error that is swallowed at x.
        If Not LastDress = "" Then
            xlApp.Range(LastDress).Select()
        End If
x:
    End Sub

    Private Sub Left_Btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Down_Btn.MouseDown, UP_Btn.MouseDown, Right_Btn.MouseDown, Left_Btn.MouseDown
        ' Stored before the matching Click fires, so the Click handler can see which mouse button
        ' pressed it.
        mButton = e
    End Sub

    Private Sub Center_Btn_Click(sender As Object, e As EventArgs) Handles Center_Btn.Click
    End Sub

End Class
