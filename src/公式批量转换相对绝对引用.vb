' A dialog that changes every formula in the chosen cells to absolute, relative or mixed
' references through Excel's ConvertFormula. Double-clicking a list item picks a reference type,
' gets the target range, saves it, converts each formula cell, then may close the form.
Imports Microsoft.Office.Interop.Excel

Public Class 公式批量转换相对绝对引用

    Dim new_Share As New M_Share
    Private Sub 公式批量转换相对绝对引用_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        With L1
            .Items.AddRange({"绝对引用($A$1)", "相对引用(A1)", "列绝对引用($A1)", "行绝对引用(A$1)"})
        End With
    End Sub

    Private Sub L1_DoubleClick(sender As Object, e As EventArgs) Handles L1.DoubleClick
        On Error GoTo L0
        With L1
            If .SelectedItems.Count = 1 Then
                Dim N_R1c1 As String
                ' List order differs from Excel's reference-type codes: item 1 (A1) maps to 4,
                ' item 2 ($A1) to 3, and item 3 (A$1) to 2.
                Select Case .SelectedIndex
                    Case 0
                        N_R1c1 = 1
                    Case 1
                        N_R1c1 = 4
                    Case 2
                        N_R1c1 = 3
                    Case 3
                        N_R1c1 = 2
                End Select

                Dim from As Object, Rng, xRng
                from = new_Share.GetSelectToRng(Nothing)
                If from Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
                SaveToXmlRng(from)

                ' -4123 with 23 asks Excel for the formula cells of every result type: numbers,
                ' text, logical values and errors.
                xRng = from.SpecialCells(-4123, 23)
                If xRng Is Nothing Then Msgboxa("选定范围中没有公式", 1) : Exit Sub
                For Each Rng In xRng
                    ' An array formula is rewritten through its whole block, because one cell of
                    ' an array cannot be edited on its own.
                    If Rng.HasArray Then
                        Rng.CurrentArray.FormulaArray = xlApp.ConvertFormula(Rng.FormulaArray, XlReferenceStyle.xlA1, 1, N_R1c1)
                    Else
                        Rng.Formula = xlApp.ConvertFormula(Rng.Formula, XlReferenceStyle.xlA1, 1, N_R1c1)
                    End If
                Next
                Msgboxa("转换完成", 1)
                SetOnUndo()
                If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
            End If
        End With

        Exit Sub
' Any error raised during conversion comes here and shows Excel's error text.
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
