' Applies an Excel AutoFilter to one column of the active sheet, using a condition picked from a
' list and optional text typed by the user. For empty, non-empty, equals and contains conditions,
' 开始筛选 builds a criteria string and hands it straight to AutoFilter. Character-class and
' custom-regex conditions go to 特殊筛选 instead, which tests every data value in the column and
' leaves only the matching rows visible. The condition, the text and the clipboard preference are
' saved under keys prefixed with the form's name, and the load handler reads them back the next
' time the form opens.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Public Class 多功能筛选
    Dim new_Share As New M_Share
    Dim mToolName As String

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '窗体位置居中
            .MaximizeBox = False '取消最大化按钮
            .MinimizeBox = False '取消最小化按钮
            .FormBorderStyle = FormBorderStyle.FixedSingle '设置为不可更改大小 

        End With
        ' The form name prefixes every saved setting key, so each tool keeps its own stored
        ' values.
        mToolName = Me.Name
        Dim tlist As Object
        tlist = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(tlist)
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' This assumes the title list is zero-based with one entry per column, so column 3
            ' preselects tlist(2).
            .Text = tlist(xlApp.ActiveCell.Column - 1)
        End With

        With Condition_Com
            .Items.AddRange(New Object() {"空单元格", "非空单元格", "---------------", "等于→", "不等于→", "包含→", "不包含→", "---------------", "纯中文", "纯英文", "纯数字", "包含中文", "包含英文", "包含数字", "其他正则→"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting(mToolName & "_条件", "空单元格")
        End With
        ' The preference is stored as a string. When it is on and the clipboard holds text, that
        ' text replaces the saved content.
        IsClipboard_Chk.Checked = CBool(mGetSetting(mToolName & "_优先读取剪贴板", CStr(False)))
        If IsClipboard_Chk.Checked Then
            Dim ClipText As String = Clipboard.GetText
            If ClipText <> "" Then
                Text_Text.Text = ClipText
            Else
                Text_Text.Text = mGetSetting(mToolName & "_内容", xlApp.ActiveCell.Value)
            End If
        Else
            Text_Text.Text = mGetSetting(mToolName & "_内容", xlApp.ActiveCell.Value)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Condition_Com_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Condition_Com.SelectedValueChanged
        ' Only conditions ending in an arrow need typed text, so "包含→" enables the box and "纯数字"
        ' disables it.
        If Condition_Com.Text Like "*→" Then
            Text_Text.Enabled = True
        Else
            Text_Text.Enabled = False
        End If
    End Sub

    Public Sub 开始筛选()
        Dim mCondition As String = Condition_Com.Text
        Dim aSearch As String = Text_Text.Text
        ' The zero-based combo index becomes the one-based AutoFilter field, so the third title
        ' (index 2) filters field 3.
        Dim rng As Integer = Column_Com.SelectedIndex + 1
        ' For text "abc", 包含→ gives "*abc*" and 不包含→ gives "<>*abc*". An empty criterion matches
        ' blank cells and "<>" matches non-blank cells. The separator rows filter nothing, and the
        ' regex conditions fall through to 特殊筛选.
        Select Case mCondition
            Case "空单元格"
                aSearch = ""
            Case "非空单元格"
                aSearch = "<>"
            Case "等于→"
                aSearch = aSearch
            Case "不等于→"
                aSearch = "<>" & aSearch
            Case "包含→"
                aSearch = "*" & aSearch & "*"
            Case "不包含→"
                aSearch = "<>" & "*" & aSearch & "*"
            Case "---------------"
                Exit Sub
            Case Else
                特殊筛选()
                Exit Sub
        End Select
        xlApp.ScreenUpdating = False
        xlApp.Cells.AutoFilter(Field:=rng, Criteria1:=aSearch)
        xlApp.ActiveWindow.ScrollRow = 1
        xlApp.ScreenUpdating = True
        mSaveSetting(mToolName & "_条件", Condition_Com.Text)
        mSaveSetting(mToolName & "_内容", Text_Text.Text)
        ' The form closes only when the auto-close setting reads back as True.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the selected column's range from the shared helper, or shows a message and returns
    ''' Nothing, which callers must check.
    ''' </summary>
    Function GetRng()
        Dim rng As Integer = Column_Com.SelectedIndex + 1
        Dim tPaste = new_Share.GetSelectColumnToRng(rng, Nothing)
        If tPaste Is Nothing Then
            Msgboxa("选定列中没有数据", 1)
            Return Nothing
        Else
            Return tPaste
        End If
    End Function
    '特殊筛选：正则、中英文、数字
    Sub 特殊筛选()
        Dim rng, R, aRows As Object
        Dim aSearch As Long, rCol As Integer
        Dim estr As String, aReg As String
        rng = GetRng()
        If rng Is Nothing Then Exit Sub
        Dim mCondition As String = Condition_Com.Text
        rCol = Column_Com.SelectedIndex + 1
        Select Case mCondition
            Case "纯中文"
                ' The 纯 patterns are anchored with ^…$, so the whole value must match, while the
                ' 包含 patterns match anywhere. The English pattern needs a leading letter plus at
                ' least one more character, so "a" fails and "ab" passes.
                aReg = "^[一-龥：！。？（）""，；‘’《》]+$" '中文
            Case "纯英文"
                aReg = "^[a-zA-Z][ a-zA-Z\()?\\"":,.!\-']+$" '英文
            Case "纯数字"
                aReg = "^[0-9]+$" '数字
            Case "包含中文"
                aReg = "[一-龥]" '中文
            Case "包含英文"
                aReg = "[a-zA-Z]"
            Case "包含数字"
                aReg = "[0-9]"
            Case "其他正则→"
                If Text_Text.Text = "" Then
                    Msgboxa("选择其他正则。请在文本框中填写正则命令", 1)
                    Exit Sub
                Else
                    aReg = Text_Text.Text
                End If
        End Select
        If rng IsNot Nothing Then
            R = rng.value
            ' The loop index doubles as the worksheet row number, so starting at 2 skips the title
            ' row.
            For aSearch = 2 To UBound(R)
                estr = R(aSearch, 1)
                If Reg.RegexTest(estr, aReg) Then
                    ' Union needs an existing range, so the first match starts the collection and
                    ' later matches are merged into it.
                    If aRows Is Nothing Then
                        aRows = xlApp.Rows(aSearch)
                    Else
                        aRows = xlApp.Union(aRows, xlApp.Rows(aSearch))
                    End If
                End If
            Next
        Else
            Exit Sub
        End If
        If aRows Is Nothing Then
            Msgboxa("未找到符合条件的记录", 1)
        Else
            xlApp.ScreenUpdating = False '关闭屏幕刷新
            If xlApp.Range("A1").Value = "" Then xlApp.Range("A1").Value = " "
            ' After the filter is applied to the chosen field, the collected rows are unhidden, so
            ' only the matched rows show while AutoFilter stays on.
            xlApp.Cells.AutoFilter(Field:=rCol, Criteria1:="=#@")
            aRows.Rows.Hidden = False
            xlApp.ActiveWindow.ScrollRow = 1
            xlApp.ScreenUpdating = True '打开屏幕刷新
        End If
        ' Only the condition is saved on this path; the text is not.
        mSaveSetting(mToolName & "_条件", Condition_Com.Text)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
    End Sub

    Private Sub Text_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Condition_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Condition_Com.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始筛选()
        mSaveSetting(mToolName & "_优先读取剪贴板", CStr(IsClipboard_Chk.Checked))
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        取消筛选()
    End Sub

    Sub 取消筛选()
        ' Any error jumps to L0 and silently skips the remaining steps.
        On Error GoTo L0
        Dim aSlAddress As String, aScrollColumn As Long
        ' The selection and horizontal scroll are recorded because switching AutoFilterMode off
        ' would otherwise lose the user's place.
        aSlAddress = xlApp.Selection.Address '记录所在单元格
        aScrollColumn = xlApp.ActiveWindow.ScrollColumn '记录所在列
        xlApp.ActiveSheet.AutoFilterMode = False '取消筛选
        xlApp.Range(aSlAddress).Select '定位到所在单元格
        xlApp.ActiveWindow.ScrollColumn = aScrollColumn
        ' Setting StatusBar to False hands the status bar back to Excel's default text.
        xlApp.StatusBar = False
L0:
    End Sub

    ''' <summary>
    ''' Double-clicking clears the criteria text.
    ''' </summary>
    Private Sub Text_Text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Text.DoubleClick
        Text_Text.Text = ""
    End Sub

    Private Sub Text_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Text.TextChanged

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Copies the active cell's value into the criteria box.
        Text_Text.Text = xlApp.ActiveCell.Value
    End Sub
End Class
