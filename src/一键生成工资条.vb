Public Class 一键生成工资条
    Dim new_Share As New M_Share()

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        SetTs()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Rejects a header range whose end row lies above its start row before anything is read
        ' from the sheet.
        If EndR_Nud.Value < StartR_Nud.Value Then
            Msgboxa("标题结束行不能小于起始行", 1)
        Else
            生成工资条()
        End If
    End Sub

    Sub 生成工资条()
        ' Any runtime error below jumps to L0, which shows the error text instead of stopping.
        On Error GoTo L0
        Dim ws = xlApp.ActiveSheet
        Dim x As Long
        Dim m_Copy As Integer
        Dim istitle As Boolean
        Dim sr = CInt(StartR_Nud.Value)
        Dim er = CInt(EndR_Nud.Value)
        Dim maxx As Long = new_Share.GetMaxR(Nothing)
        Dim maxy As Integer = new_Share.GetMaxC(Nothing)

        ' Header rows must lie strictly above the last row, so at least one data row follows them.
        If maxx <= sr Or maxx <= er Then
            Msgboxa("标题起始或结束行不能大于或等于当前表格总行数", 1)
            Exit Sub
        End If

        Dim union1 = ws.Range(ws.Cells(sr, 1), ws.Cells(er, maxy))

        Dim xls_add = xlApp.Sheets.Add
        '创建空的表格，用于复制内容

        With ws
            ' Each row below the header gives one slip: the header rows joined with that row. For
            ' example, sr=1, er=2, maxx=5 gives three slips, for rows 3, 4 and 5.
            For x = er + 1 To maxx
                Dim title_area = .Range(.Cells(x, 1), .Cells(x, maxy))
                Dim copy_area As Object = xlApp.Union(union1, title_area)
                ' The first slip pastes at the top of the new sheet. Each later slip pastes two
                ' rows below the last filled cell in column A, leaving one blank row between
                ' slips.
                If istitle = False Then
                    m_Copy = 0
                    istitle = True
                Else
                    m_Copy = 2
                End If

                copy_area.Copy(xls_add.Range("a65536").End(3).Offset(m_Copy))
            Next
        End With

        xlApp.ActiveWindow.DisplayGridlines = False
        Msgboxa("生成完成", 1)
        ' Closes the form only after a successful run.
        Dispose()
        Exit Sub
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    Sub SetTs()
        Dim ttt = "PS: 默认是把结果按行为单位生成到一个表格中"
        ttt += vbCrLf & vbCrLf & "    如需生成为多表格，请运行【拆分表格】功能"
        ts.Text = ttt
        ts.Enabled = False
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ViewToolHelp(Me.Name)
    End Sub

End Class
