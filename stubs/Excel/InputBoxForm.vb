' Stand-in for Excel's Application.InputBox window: a prompt and a text box; for a reference (Type 8) it stays
' open beside the sheet so a range picked in the grid fills in its address. Not Excel; see README.
Namespace Microsoft.Office.Interop.Excel

    Public Class InputBoxForm
        Inherits Form
        Public ReadOnly Answer As New TextBox With {.Left = 12, .Top = 60, .Width = 300}
        Public ReadOnly OK_Btn As New Button With {.Text = "确定", .Left = 156, .Top = 92, .DialogResult = DialogResult.OK}
        Public ReadOnly Cancel_Btn As New Button With {.Text = "取消", .Left = 237, .Top = 92, .DialogResult = DialogResult.Cancel}
        Private ReadOnly mApp As Application
        Private mStamp As Integer
        Private mDone As Boolean

        Friend Sub New(ByVal prompt As String, ByVal title As String, ByVal def As String, ByVal app As Application)
            mApp = app
            Text = title
            ClientSize = New Size(325, 125)
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            TopMost = app IsNot Nothing
            Controls.Add(New Label With {.Text = prompt, .Left = 12, .Top = 10, .Width = 300, .Height = 45})
            Controls.AddRange({Answer, OK_Btn, Cancel_Btn})
            Answer.Text = def
            AcceptButton = OK_Btn
            CancelButton = Cancel_Btn
            AddHandler OK_Btn.Click, Sub() Finish(DialogResult.OK)
            AddHandler Cancel_Btn.Click, Sub() Finish(DialogResult.Cancel)
        End Sub

        Private Sub Finish(ByVal r As DialogResult)
            DialogResult = r
            mDone = True
            Hide()
        End Sub

        ''' <summary>True when confirmed. A reference box runs without blocking the grid and follows its selection.</summary>
        Friend Function Ask() As Boolean
            If mApp Is Nothing Then Return ShowDialog() = DialogResult.OK
            mStamp = Application.Stamp
            AddHandler FormClosing, Sub(s, e)
                                        If Not mDone Then DialogResult = DialogResult.Cancel
                                        mDone = True
                                    End Sub
            Show()
            Do While Not mDone
                System.Windows.Forms.Application.DoEvents()
                If mStamp <> Application.Stamp Then
                    mStamp = Application.Stamp
                    If TypeOf mApp.Selection Is Range Then Answer.Text = mApp.Selection.Address
                End If
                Threading.Thread.Sleep(20)
            Loop
            Return DialogResult = DialogResult.OK
        End Function
    End Class

End Namespace
