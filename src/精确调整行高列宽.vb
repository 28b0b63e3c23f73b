''' <summary>
''' Lets the user set the row height and column width of the current Excel selection through two
''' numeric boxes, in a fixed-size dialog that stays on top. On load the boxes take their values
''' from the first selected cell while Kg is false, so those assignments are not written back. Once
''' Kg is true, each value change is written to the whole selection, and any error is shown in a
''' message. Button2 snaps the row height to a multiple of 0.75 and derives a matching column width.
''' </summary>
Public Class 精确调整行高列宽
    Private mToolName As String
    Private Kg As Boolean
    Private Sub 精确调整行高列宽_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .TopMost = True
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        Kg = False
        RowHeight_Nud.Value = M_Main.xlApp.Selection.cells(1).RowHeight
        ColumnWidth_Nud.Value = M_Main.xlApp.Selection.cells(1).ColumnWidth
        Kg = True
    End Sub
    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub
    Private Sub RowHeight_Nud_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles RowHeight_Nud.KeyUp
        ' Reading Value makes the box take in the typed text, so the new value reaches the sheet
        ' while typing.
        RowHeight_Nud.Value = RowHeight_Nud.Value
    End Sub
    Private Sub RowHeight_Nud_ValueChanged(sender As System.Object, e As System.EventArgs) Handles RowHeight_Nud.ValueChanged
        On Error GoTo L0
        If Kg Then M_Main.xlApp.Selection.RowHeight = RowHeight_Nud.Value
        Exit Sub
L0:
        M_Main.Msgboxa(Err.Description, 1)
    End Sub
    Private Sub ColumnWidth_Nud_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ColumnWidth_Nud.KeyUp
        ColumnWidth_Nud.Value = ColumnWidth_Nud.Value
    End Sub
    Private Sub ColumnWidth_Nud_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ColumnWidth_Nud.ValueChanged
        On Error GoTo L0
        If Kg Then M_Main.xlApp.Selection.ColumnWidth = ColumnWidth_Nud.Value
        Exit Sub
L0:
        M_Main.Msgboxa(Err.Description, 1)
    End Sub
    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        Dim mRowHeight As Double = RowHeight_Nud.Value
        ' The 0.07 lets values just under a step round up: 20 gives Int(26.76)=26, so 19.5.
        mRowHeight = Int((mRowHeight + 0.07) / 0.75) * 0.75
        RowHeight_Nud.Value = mRowHeight
        ' Worked example: 19.5 gives 26-5=21, then 21/8 rounds to 2.63. At 9 or below there is no
        ' offset and the divisor is 13, so 9 gives 12/13, about 0.92.
        Dim mColumnWidth As Double = M_Main.xlApp.WorksheetFunction.Round(M_Main.xlApp.WorksheetFunction.Round(mRowHeight / 0.75 - IIf(mRowHeight > 9, 5, 0), 0) / IIf(mRowHeight > 9, 8, 13), 2)
        ColumnWidth_Nud.Value = mColumnWidth
    End Sub
End Class
