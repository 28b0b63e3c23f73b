''' <summary>
''' Lets the user pick an Excel number format from a list and apply it to the current selection. The
''' list comes from the embedded CellFormat.ini resource, filtered by the category chosen in the
''' combo box. The form restores and saves the last category under a settings key built from the
''' form name. Double-clicking a row snapshots the selection with SaveToXmlRng, sets
''' NumberFormatLocal, then calls SetOnUndo, so the snapshot must come before the change.
''' </summary>
Public Class 快速设置单元格格式
    Private new_Share As New M_Share
    Dim mToolName As String
#Region "加载窗体"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' The form name prefixes the settings keys, so the category is stored under Name & "_类别".
        mToolName = Me.Name

        InitializationListView()

        With Category_Com
            .Items.AddRange(New Object() {"全部", "电话", "数字", "日期", "时间", "金额"})
            ' Restores the category saved by the SelectedValueChanged handler, or "全部" on first
            ' use.
            .Text = mGetSetting(mToolName & "_类别", "全部")

        End With


    End Sub
#End Region

#Region "列表初始化"
    Sub InitializationListView()
        With List1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable '不可点击的标题栏
            .FullRowSelect = True '允许整行选择
            .LabelEdit = False   '单元格不可编辑
            .View = View.Details
            .GridLines = True   '表格线
            .Columns.Add("类别", 50, HorizontalAlignment.Center)
            .Columns.Add("原内容", 150, HorizontalAlignment.Center)
            .Columns.Add("显示内容", 150, HorizontalAlignment.Center)
            .Columns.Add("单元格格式", 150, HorizontalAlignment.Center)

        End With
    End Sub

#End Region

    Sub 加载列表(mType As String)
        Dim mStr As String = (GetResourceText1("Excel工具.CellFormat.ini"))
        If mStr = "" Then Msgboxa("未找到单元格格式配置文件", 1) : Exit Sub
        ' Each non-empty line needs exactly four tab-separated fields: category, original content,
        ' displayed content and format code.
        Dim arr = Split(mStr, vbCrLf)
        Dim arr1
        Dim str$
        ' "*" matches any category under Like, so "全部" shows every row, while "日期" matches only
        ' rows whose first field is 日期.
        If mType = "全部" Then mType = "*"
        With List1
            .Items.Clear()
            For i = 0 To UBound(arr)
                str = arr(i)
                If str = "" Then GoTo line10
                arr1 = Split(str, vbTab)
                ' UBound 3 means four fields; a line with any other count is skipped.
                If UBound(arr1) <> 3 Then GoTo line10

                If arr1(0) Like mType Then

                    ' Subitems follow the four column headers added in InitializationListView.
                    With .Items.Add(arr1(0))
                        .SubItems.Add(arr1(1))
                        .SubItems.Add(arr1(2))
                        .SubItems.Add(arr1(3))

                    End With
                Else
                    GoTo line10
                End If

line10:
            Next

        End With


    End Sub

    Private Sub Category_Com_SelectedValueChanged(sender As Object, e As EventArgs) Handles Category_Com.SelectedValueChanged
        加载列表(Category_Com.Text)
        ' The category is saved after the list is reloaded, so the next load of the form reopens
        ' it.
        mSaveSetting(mToolName & "_类别", Category_Com.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ViewToolHelp(Me.Name)
    End Sub

    '双击列表，将所选行的单元格格式应用到所选单元格
    Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        On Error GoTo line10
        Dim i As Integer, j As Integer
        Dim mStr As String

        With List1
            If .SelectedItems.Count = 1 Then
                ' SubItems(3) is the fourth column, holding the format code.
                mStr = .SelectedItems(0).SubItems(3).Text
                Call SaveToXmlRng(xlApp.Selection)
                xlApp.Selection.NumberFormatLocal = mStr
                '******************************
                SetOnUndo()
                '******************************
            End If
        End With
        ' The auto-close setting defaults to True when it has never been saved.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If

        Exit Sub
line10:
        ' Any error raised while formatting the selection is shown to the user here instead of
        ' being thrown.
        Msgboxa(Err.Description, 1)


    End Sub

    Private Sub List1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List1.SelectedIndexChanged
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        xlApp.Selection.NumberFormatLocal = "G/通用格式"
    End Sub
End Class
