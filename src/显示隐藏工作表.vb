''' <summary>
''' Lists the hidden sheets of the running Excel application and unhides the ones the user ticks.
''' Loading centres the form, fixes its size, builds a one-column list and fills it with sheet
''' names. The check-all box sets every row's tick, and the OK button makes each ticked name visible
''' in the active workbook. Sheet names are the only link between rows and sheets.
''' </summary>
Public Class 显示隐藏工作表
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        InitializationListView()
        加载列表()
    End Sub
    '初始化列表视图
    Public Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("工作表名称", 300, HorizontalAlignment.Center)
        End With
    End Sub
    Public Sub 加载列表()
        Dim sht
        With L1
            For Each sht In xlApp.Sheets
                ' Any state other than -1, Excel's visible value, is listed, so very hidden sheets
                ' appear too.
                If Not sht.Visible = -1 Then
                    .Items.Add(sht.name)
                End If
            Next
        End With
    End Sub
    Private Sub All_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles All_Chk.CheckedChanged
        Dim i As Integer
        Dim isChecked As Boolean = All_Chk.Checked
        With L1
            For i = 0 To .Items.Count - 1
                .Items(i).Checked = isChecked
            Next
        End With
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo ErrHandle
        Dim i As Integer
        With L1
            For i = 0 To .Items.Count - 1
                ' A name missing from the active workbook raises an error, which jumps to the
                ' handler and keeps the form open.
                If .Items(i).Checked Then xlApp.ActiveWorkbook.Sheets(.Items(i).Text).Visible = True
            Next
        End With
        Me.Dispose()
        Exit Sub
ErrHandle:
        ' Sheets already unhidden before the error stay visible.
        Msgboxa(Err.Description, 1)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub
End Class
