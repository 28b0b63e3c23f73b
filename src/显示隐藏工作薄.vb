''' <summary>
''' Lets the user hide or show the windows of the Excel application held in xlApp. On load the form
''' sets up L1 and fills it with one row per window: hidden windows are shown in red and ticked, and
''' ts reports the totals. The select-all box sets every row's tick to match its own state. The
''' confirm button hides ticked windows, shows unticked ones, then disposes the form.
''' </summary>
Public Class 显示隐藏工作薄
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        InitializationListView() '初始化列表项
        加载列表()
    End Sub

    '控件自定义函数
    '初始化ListView

    Public Sub InitializationListView() '初始化ListView
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable '设置列表标题无法点击
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True '设置网格线
            .Columns.Add("工作薄名称(双击打勾)", 400, HorizontalAlignment.Center)
            ' Zero width keeps this column out of view; the rows added below put no value in it.
            .Columns.Add("序号", 0, HorizontalAlignment.Center)
        End With
    End Sub

    '加载列表

    Public Sub 加载列表()
        Dim i As Integer
        Dim item As ListViewItem
        Dim ha As Byte
        With L1
            ' Excel's Windows collection starts at 1, so the loop runs from 1 to Count.
            For i = 1 To xlApp.Windows.Count
                item = .Items.Add(CStr(xlApp.Windows(i).Caption))
                If xlApp.Windows(i).Visible = True Then
                    item.ForeColor = Color.Black
                Else
                    item.ForeColor = Color.Red
                    item.Checked = True
                    ha += 1
                End If
                item = Nothing
            Next
        End With
        ts.Text = "共有" & xlApp.Windows.Count & "个工作薄" & vbLf & "其中有" & ha & "个隐藏的工作薄"
    End Sub

    '帮助
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)

    End Sub

    '全选
    Public Sub 全选() '全选
        Dim bl As Boolean = All_Chk.Checked
        Dim i As Integer
        With L1
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    ' Only rows whose tick differs are changed; for example, with the box ticked,
                    ' only unticked rows are ticked.
                    If .Items(i).Checked = Not bl Then .Items(i).Checked = bl
                Next
            End If
        End With
    End Sub

    '确定
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo kh
        Dim wbname As String
        Dim i As Integer
        With L1
            For i = 0 To .Items.Count - 1
                With .Items(i)
                    wbname = .Text
                    If .Checked = True Then
                        ' The window is found by the caption text stored in the row. Any error
                        ' jumps to kh, shows its description and leaves the form open.
                        xlApp.Windows(wbname).Visible = False
                    Else
                        xlApp.Windows(wbname).Visible = True
                    End If
                End With
            Next
        End With
        Dispose()
        ' Return skips the error handler after every row has been applied.
        Return
kh:
        Msgboxa(Err.Description, 1)
    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub All_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles All_Chk.CheckedChanged
        全选()
    End Sub


End Class
