''' <summary>
''' Reads cell values from the worksheet, either from the selected column or from the whole used
''' range, and lists the distinct non-empty ones that match the search box. A double-clicked item is
''' then written into the active cell. ListArr is the shared state: 加载内容 fills it and 加载列表 filters
''' it, so 加载内容 must run first. The three checkbox settings are restored on load under keys prefixed
''' with the form's name, and saved again on close.
''' </summary>
Public Class 快速录入已有内容
    ''' <summary>
    ''' Holds the raw Value of the last range read, which is either a 2-D array or one value.
    ''' </summary>
    Dim ListArr
    Dim mToolName As String '获取工具名称
    Dim new_Share As New M_Share
    Private Sub 快速录入已有内容_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mSaveSetting(mToolName & "_自动下一格", CStr(Next_Chk.Checked))
        mSaveSetting(mToolName & "_排序", CStr(Sort_Chk.Checked))
        mSaveSetting(mToolName & "_读取单列", CStr(Column_Chk.Checked))
    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '中央
            .MaximizeBox = False '最大化
            .MinimizeBox = False '最小化
            .FormBorderStyle = FormBorderStyle.FixedSingle  '窗体大小锁定
            mToolName = .Name
        End With

        ' Each option defaults to checked when no setting has been saved.
        Next_Chk.Checked = mGetSetting(mToolName & "_自动下一格", CStr(True))
        Sort_Chk.Checked = mGetSetting(mToolName & "_排序", CStr(True))
        Column_Chk.Checked = mGetSetting(mToolName & "_读取单列", CStr(True))
        加载内容()
    End Sub

    Private Sub Search_Text_DoubleClick(sender As Object, e As EventArgs) Handles Search_Text.DoubleClick
        Search_Text.Text = ""
    End Sub

    Private Sub Search_Text_TextChanged(sender As Object, e As EventArgs) Handles Search_Text.TextChanged
        加载列表()
    End Sub

    Sub 加载列表()
        Dim sST As String
        ' Wrapping the text in wildcards and lowercasing it gives a case-insensitive contains
        ' match, so "ab" becomes "*ab*" and matches "CAB".
        sST = "*" & Search_Text.Text & "*" '构造搜索需要的字符串
        sST = LCase(sST)

        Dim d
        Dim i As String
        ' The dictionary remembers items already added, so a value that repeats in the range is
        ' listed once.
        d = CreateObject("scripting.dictionary")

        ' When the range holds a single cell, Value returns one value, so it is wrapped in an
        ' array before the list is refilled.
        If IsArray(ListArr) = False Then ListArr = New Object() {ListArr}
        With L1
            .Items.Clear()
            For Each i In ListArr
                If d.Exists(i) = False And i <> "" And LCase(i) Like sST Then
                    .Items.Add(i)
                    d(i) = 0
                End If
            Next
            ' Sorted is applied after filling, so it orders the items just added.
            If Sort_Chk.Checked = True Then
                .Sorted = True
            Else
                .Sorted = False
            End If
        End With
    End Sub

    Sub 录入到单元格()
        On Error GoTo L0
        Dim rng
        ' The selection is captured and passed to SaveToXmlRng before any cell is changed.
        rng = xlApp.Selection
        With L1
            If .Items.Count > 0 Then
                SaveToXmlRng(rng)
                Dim sText As String '点击列表的内容
                Dim sText2 As String '选中区域中首个单元格的内容
                sText = .Text

                ' Only the active cell is written; if it already holds text, the user must confirm
                ' the replacement.
                sText2 = xlApp.ActiveCell.Value
                If sText2 <> "" Then
                    If MsgBox("是否替换现有的内容", vbYesNo) = vbYes Then xlApp.ActiveCell.Value = sText
                Else
                    xlApp.ActiveCell.Value = sText
                End If
                ' Moving down one row lets values be entered one after another.
                If Next_Chk.Checked = True Then xlApp.ActiveCell.Offset(1).Select()

                SetOnUndo() '解决撤销后表格的Chang事件丢失的问题


            End If
        End With
        Exit Sub
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    Private Sub L1_DoubleClick(sender As Object, e As EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count > 0 Then
                ' A cell is written only when exactly one item is selected.
                If .SelectedItems.Count = 1 Then 录入到单元格()
            End If
        End With
    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub Refresh_Btn_Click(sender As Object, e As EventArgs) Handles Refresh_Btn.Click
        加载内容()
    End Sub

    Sub 加载内容()
        If Column_Chk.Checked = True Then '如果只读取单列，加载列表 
            Dim rng
            rng = new_Share.GetSelectColumnToRng(0, Nothing)
            ' When no range is found, the method exits early, so ListArr and the list keep their
            ' previous contents.
            If rng Is Nothing Then Msgboxa("当前鼠标在列表没有内容", 1) : Exit Sub
            ListArr = rng.value
        Else
            Dim rng
            rng = new_Share.GetUsedToRng(Nothing)
            If rng Is Nothing Then Msgboxa("当前鼠标在表格中没有内容", 1) : Exit Sub
            ListArr = rng.value
        End If

        加载列表()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
