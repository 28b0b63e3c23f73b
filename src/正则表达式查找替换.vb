''' <summary>
''' Runs regular-expression operations over Excel cells through xlApp: find-and-select, keep only
''' the matched text, or replace. The target is the active sheet's UsedRange when a single cell is
''' selected, otherwise the range from new_Share.GetSelectToRng. On load, the find and replace combo
''' boxes are filled from stored history through LoadListToStr, using keys prefixed with mToolName,
''' and every run writes both boxes' text back under the same keys. The two modifying routines call
''' SaveToXmlRng before touching cells and SetOnUndo after a successful run, while 查找 only selects
''' cells.
''' </summary>
Public Class 正则表达式查找替换
    ''' <summary>
    ''' mToolName is the prefix for every stored-history key, so it must be set before LoadListToStr
    ''' or AddTextToRegistry runs.
    ''' </summary>
    Private mToolName As String, new_Share As New M_Share
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '窗体运行时居中
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            '窗体最小化，最大化设置
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
            ' Assigned here, ahead of the history loads below, because LoadListToStr builds its
            ' setting key from it.
            mToolName = .Name
        End With
        '加载查找与替换表达式最后使用记录
        Dim new_Find As String, new_Array As Object, new_Replace As String
        new_Find = LoadListToStr("_查找表达式")
        If new_Find <> "" Then
            new_Array = Split(new_Find, vbLf)
            Me.FindStr_Com.Items.AddRange(new_Array)
            ' The first entry of the deduplicated history becomes the visible text, so the box
            ' opens on the entry LoadListToStr put first.
            Me.FindStr_Com.Text = new_Array(0)
        End If
        new_Replace = LoadListToStr("_替换表达式")
        If new_Replace <> "" Then
            new_Array = Split(new_Replace, vbLf)
            Me.ReplaceStr_Com.Items.AddRange(new_Array)
            Me.ReplaceStr_Com.Text = new_Array(0)
        End If
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    ''' <summary>
    ''' Reads a vbLf-separated string from mGetSetting, drops empty lines and duplicates through a
    ''' scripting.dictionary, and returns the remaining entries joined by vbLf, or an empty string
    ''' when nothing is stored or every line was empty.
    ''' </summary>
    Function LoadListToStr(ByVal Key As String)
        Dim new_Find As String, new_Array As Object, new_Replace As String, StrResult As Object, i As Integer, new_Dic, tmpArr1, tmpArr2
        new_Find = mGetSetting(mToolName & Key, "")
        StrResult = ""
        If new_Find <> "" Then
            new_Dic = CreateObject("scripting.dictionary")
            new_Array = Split(new_Find, vbLf)
            ' Walking from the end makes the last stored line the first dictionary key, and a
            ' repeated value keeps the position of its later copy, e.g. "a", "b", "a" gives keys
            ' "a", "b".
            For i = UBound(new_Array) To 0 Step -1
                If new_Array(i) <> "" Then
                    new_Dic(new_Array(i)) = 0
                End If
            Next
            If new_Dic.count > 0 Then
                ' Dictionary keys keep insertion order, so the reversed order from the loop above
                ' carries into the result.
                StrResult = Join(new_Dic.keys, vbLf)
            End If
        End If
        Return StrResult
    End Function

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        '常用表达式及其中文说明
        Dim new_Array As String() = New String(11) {"[一-﨩]→《匹配中文字符》", "[^一-﨩]→《匹配非中文字符》", _
                                                    "[A-Z]→《匹配大写英文字母》", "[a-z]→《匹配小写英文字母》", _
                                                    "[^a-zA-Z]→《匹配非英文字符》", "[0-9]→《匹配数字》", "[^0-9]→《匹配非数字》", "[0-9a-zA-Z]→《匹配英文与数字》", "[0-9]+→《匹配一个或多个数字》", _
                                                    "[0-9]{2}→《匹配2个数字》", "\n→《匹配换行符》", "[a-zA-Z]+→《匹配单词与字母》"}
        Me.ContextMenuStrip1.Items.Clear()
        ' Bound 11 matches the twelve entries declared in new_Array.
        For i = 0 To 11
            Me.ContextMenuStrip1.Items.Add(new_Array(i))
        Next
        ' Opens the menu at the current screen position of the mouse pointer rather than anchored
        ' to the button.
        Me.ContextMenuStrip1.Show(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
    End Sub

    Private Sub ReplaceStr_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ReplaceStr_Com.SelectedIndexChanged

    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim TempStr As String, new_Array As Object
        TempStr = e.ClickedItem.Text
        ' Menu text has the form pattern→description, so element 0 is the pattern alone; a pattern
        ' containing → itself would be cut short.
        new_Array = Split(TempStr, "→")
        Me.FindStr_Com.Text = new_Array(0)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        只保留查找()
    End Sub

    Sub 只保留查找()
        Dim new_Result, new_Find As String, new_Array, i As Integer, ErrorDic As Object, new_Replace As String, newNum As Long, new_UsedRange
        Dim new_Select As Object, NewStr As String, tmpArr As Object
        On Error GoTo ErrHandler

        ErrorDic = CreateObject("scripting.dictionary")
        new_Find = Me.FindStr_Com.Text
        If new_Find = "" Then
            Msgboxa("查找表达式不能为空", 1)
            Exit Sub
        End If
        '设置参数
        If xlApp.Selection.Count = 1 Then
            ' Only this routine asks for confirmation before widening a single-cell selection to
            ' the whole used range; 查找 and 替换 widen without asking.
            If MsgBox("因为当前只选定一个单元格，默认会对当前所有表格操作，为避免误操作，是否继续", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            new_UsedRange = xlApp.ActiveSheet.UsedRange
        Else
            new_UsedRange = new_Share.GetSelectToRng(Nothing)
        End If

        Dim RegCase As Boolean = Not Me.IgnoreCase_Chk.Checked
        Dim rng
        '保存原内容到XML
        SaveToXmlRng(new_UsedRange)
        xlApp.ScreenUpdating = False
        Reg.IgnoreCase = RegCase
        ' Each cell is handled on its own; matched cells are rewritten in place, and unmatched
        ' addresses are collected in ErrorDic for the optional clearing step.
        For Each rng In new_UsedRange
            new_Result = rng.Value
            ' The result is treated as the cell's matches joined by vbTab, with an empty string
            ' meaning no match.
            NewStr = Reg.RegexMatch(new_Result, new_Find, vbTab)
            If NewStr <> "" Then
                ' The leading apostrophe makes Excel store the result as text, so numeric-looking
                ' matches such as 0012 keep their zeros.
                new_Replace = "'"
                tmpArr = Split(NewStr, vbTab)
                For i = 0 To UBound(tmpArr)
                    ' Matches are concatenated with no separator, e.g. cell ab12cd34 with pattern
                    ' [0-9]+ yields '1234.
                    new_Replace = new_Replace & tmpArr(i)
                Next
                rng.Value = new_Replace
                newNum = newNum + 1
            Else
                ' Address(0, 0) gives a relative address such as B3, so the keys can be joined
                ' into a comma list for SelectCell.
                ErrorDic(rng.Address(0, 0)) = 0
            End If
        Next
        If newNum > 0 Then
            If ErrorDic.Count > 0 Then
                If MsgBox("匹配查找完成，共找到【 " & CStr(newNum) & " 】个单元格，不符合查找表达要求的单元格，是否清空其内容", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Non-matching cells are cleared only when at least one cell matched and the
                    ' user answers Yes.
                    new_Select = new_Share.SelectCell(Join(ErrorDic.keys, ",") & ",")
                    new_Select.Value = ""
                End If
            Else
                Msgboxa("匹配查找完成，共找到【 " & CStr(newNum) & " 】个单元格", 1)
            End If
            '置可撤销
            Call SetOnUndo()
        Else
            Msgboxa("未找到符合条件的单元格", 1)
        End If
        '注册表存入输入表达式
        AddTextToRegistry(mToolName & "_查找表达式", new_Find)
        AddTextToRegistry(mToolName & "_替换表达式", Me.ReplaceStr_Com.Text)
        xlApp.ScreenUpdating = True
        ' The form closes after a run unless the stored setting says otherwise, and a missing
        ' setting counts as True.
        If mGetSetting("参数设置_窗体自动关闭", CStr(True)) = True Then
            Me.Close()
        End If
        Exit Sub
ErrHandler:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    Sub 查找()
        Dim new_Result, new_Find As String, new_Array, i As Integer, ErrorDic As Object, new_Replace As String, newNum As Long, new_UsedRange
        Dim new_Select As Object, NewStr As String
        On Error GoTo ErrHandler

        ErrorDic = CreateObject("scripting.dictionary")
        new_Find = Me.FindStr_Com.Text
        If new_Find = "" Then
            Msgboxa("查找表达式不能为空", 1)
            Exit Sub
        End If
        '设置参数
        If xlApp.Selection.Count = 1 Then
            ' Unlike the modifying routines, this path neither saves to XML nor sets undo, because
            ' it only changes the selection.
            new_UsedRange = xlApp.ActiveSheet.UsedRange
        Else
            new_UsedRange = new_Share.GetSelectToRng(Nothing)
        End If
        Dim RegCase As Boolean = Not Me.IgnoreCase_Chk.Checked
        Dim rng
        xlApp.ScreenUpdating = False
        Reg.IgnoreCase = RegCase
        For Each rng In new_UsedRange
            new_Result = rng.Value

            NewStr = Reg.RegexMatch(new_Result, new_Find, vbTab)
            If NewStr <> "" Then
                newNum = newNum + 1
                ' Here ErrorDic collects matching cells, the opposite of its use in the other two
                ' routines.
                ErrorDic(rng.Address(0, 0)) = 0
            End If
        Next
        If newNum > 0 Then
            ' Selects every matching cell at once, built from the comma-joined address list.
            new_Select = new_Share.SelectCell(Join(ErrorDic.keys, ",") & ",")
            new_Select.select()
            Msgboxa("匹配查找完成，共找到【 " & CStr(newNum) & " 】个单元格", 1)
        Else
            Msgboxa("未找到符合条件的单元格", 1)
        End If
        '注册表存入输入表达式
        AddTextToRegistry(mToolName & "_查找表达式", new_Find)
        AddTextToRegistry(mToolName & "_替换表达式", Me.ReplaceStr_Com.Text)
        xlApp.ScreenUpdating = True
        If mGetSetting("参数设置_窗体自动关闭", CStr(True)) = True Then
            Me.Close()
        End If
        Exit Sub
ErrHandler:
        Msgboxa(Err.Description, 1)
    End Sub

    Sub 替换()
        Dim new_Result, new_Find As String, new_Array, new_Replace As String, i As Integer, ErrorDic As Object, newNum As Long, new_UsedRange
        Dim new_Select As Object, NewStr As String
        On Error GoTo ErrHandler

        ErrorDic = CreateObject("scripting.dictionary")
        new_Find = Me.FindStr_Com.Text
        ' An empty replacement is allowed, so matched text can be deleted.
        new_Replace = Me.ReplaceStr_Com.Text
        If new_Find = "" Then
            Msgboxa("查找表达式不能为空", 1)
            Exit Sub
        End If
        '设置参数
        If xlApp.Selection.Count = 1 Then
            new_UsedRange = xlApp.ActiveSheet.UsedRange
        Else
            new_UsedRange = new_Share.GetSelectToRng(Nothing)
        End If
        Dim RegCase As Boolean = Not Me.IgnoreCase_Chk.Checked
        Dim rng
        '保存原内容到XML
        SaveToXmlRng(new_UsedRange)
        xlApp.ScreenUpdating = False
        Reg.IgnoreCase = RegCase
        For Each rng In new_UsedRange
            new_Result = rng.Value
            NewStr = Reg.RegexMatch(new_Result, new_Find, vbTab)
            If NewStr <> "" Then
                ' The match test above only decides whether to touch the cell; replacement runs on
                ' the original value, and unmatched cells keep their content.
                NewStr = Reg.RegexReplace(new_Result, new_Find, new_Replace)
                rng.value = NewStr
                newNum = newNum + 1
            Else
                ErrorDic(rng.Address(0, 0)) = 0
            End If
        Next
        If newNum > 0 Then
            If ErrorDic.Count > 0 Then
                If MsgBox("替换完成，共替换【 " & CStr(newNum) & " 】个单元，未替换的单元格，是否清空其内容", MsgBoxStyle.YesNo + vbInformation) = vbYes Then
                    new_Select = new_Share.SelectCell(Join(ErrorDic.keys, ",") & ",")
                    new_Select.Value = ""
                End If
            Else
                Msgboxa("替换完成，共替换【 " & CStr(newNum) & " 】个单元格", 1)
            End If
            '置可撤销
            Call SetOnUndo()
        Else
            Msgboxa("未找到符合条件的单元格", 1)
        End If
        '注册表存入输入表达式
        AddTextToRegistry(mToolName & "_查找表达式", new_Find)
        ' Both boxes are saved even though only the find text was checked, so an empty replacement
        ' is stored too.
        AddTextToRegistry(mToolName & "_替换表达式", Me.ReplaceStr_Com.Text)
        xlApp.ScreenUpdating = True
        If mGetSetting("参数设置_窗体自动关闭", CStr(True)) = True Then
            Me.Close()
        End If
        Exit Sub
ErrHandler:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Call 替换
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Call 查找
    End Sub
End Class
