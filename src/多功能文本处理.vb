' A fixed-size dialog lists text operations, and double-clicking an entry runs the method whose
' name equals the entry's text. Each operation takes the current selection from new_Share, saves
' its contents for undo and then rewrites each qualifying cell in place. After the loop it
' registers the undo prompt and may close the form, depending on a stored setting. Extraction
' operations replace a cell with the distinct first capture groups found by RegexSubMatch.
' Simplified/traditional conversion goes through the Windows LCMapString API.
Imports office = Microsoft.Office.Core
Public Class 多功能文本处理
    ''' <summary>
    ''' The ANSI variant measures strings in bytes of the system default code page, which is why
    ''' m繁简转换 sizes its buffers with Encoding.Default rather than with character counts.
    ''' </summary>
    Private Declare Function LCMapString Lib "kernel32" Alias "LCMapStringA" (ByVal Locale As Int32, ByVal dwMapFlags As Int32, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpSrcStr As String, ByVal cchSrc As Int32, ByVal lpDestStr As String, ByVal cchDest As Int32) As Int32

    ''' <summary>
    ''' Sets up the fixed, centred window and fills the single-column list that drives
    ''' L1_DoubleClick.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            '禁用最小化 , 窗体不显示最大最小化按钮
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle '禁止修改窗体大小
        End With

        With L1
            .FullRowSelect = True '点击项时高亮该项所有子项
            .LabelEdit = False
            .View = View.Details
            .Columns.Add("功能名称（双击运行）", 200, HorizontalAlignment.Center)
            With .Items
                ' Item texts must match Sub names in this class exactly, because L1_DoubleClick
                ' passes the text straight to CallByName; the dashed separator rows are skipped
                ' there.
                .Add("银行卡号每隔四位数空格")
                .Add("两个字姓名中间加全角空格")
                .Add("--------------")
                .Add("提取手机号码")
                .Add("提取邮箱号码")
                .Add("提取邮编")
                .Add("提取银行卡号")
                .Add("提取固定电话号码")
                .Add("--------------")
                .Add("简体转繁体")
                .Add("繁体转简体")
            End With
        End With
        Call Me.SetTs()
    End Sub

    ''' <summary>
    ''' Shared helper instance that every operation uses to obtain the selected range.
    ''' </summary>
    Dim new_Share As New M_Share
    ''' <summary>
    ''' Puts a notice in ts and disables it so the text reads as a fixed label rather than editable
    ''' input.
    ''' </summary>
    Sub SetTs()
        Dim str As String
        str = "PS: 该功能都是直接在选定单元格中操作"
        str = str & vbCrLf & vbCrLf & "    如需原数据，请先复制一份"
        str = str & vbCrLf & vbCrLf & "    该功能支持撤消上一次"
        ts.Text = str
        ts.Enabled = False
    End Sub

    '繁简体转化 0为繁体转简体，1为简体转繁体
    Private Function m繁简转换(ByVal cString As String, ByVal nMode As Integer) As String
        ' nLen is the source byte count in the default encoding, and the same value is used as the
        ' destination length. pString is pre-filled with that many spaces so the API has a
        ' writable buffer of matching size.
        Dim nLen As Long, pString As String

        nLen = System.Text.Encoding.Default.GetByteCount(cString)
        pString = Space(nLen)
        ' Only modes 0 and 1 call the API. Any other nMode returns a string of nLen spaces. The
        ' API's return value is ignored, so the whole buffer is returned as the result.
        Select Case nMode
            Case 0
                LCMapString(&H804, &H2000000, cString, nLen, pString, nLen)
            Case 1
                LCMapString(&H804, &H4000000, cString, nLen, pString, nLen)
        End Select
        m繁简转换 = pString
    End Function

    ''' <summary>
    ''' Unlike the other operations, the two conversions skip empty cells silently, leave screen
    ''' updating on and show no completion message.
    ''' </summary>
    Sub 简体转繁体()
        On Error GoTo L0

        Dim rng As Object, cl As Object, s As String
        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub

        ' The snapshot must be taken before any cell is written so that the undo registered later
        ' restores the original values.
        Call SaveToXmlRng(rng) '保存数据到堆栈

        For Each cl In rng
            With cl
                s = .Value
                If Len(s) > 0 Then
                    .Value = m繁简转换(s, 1)
                End If
            End With
        Next

        Call SetOnUndo() '返回撤消操作提示

        ' mGetSetting defaults to True, so the form closes after a successful run unless the
        ' setting was turned off.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()

        Exit Sub
L0:
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 繁体转简体()
        On Error GoTo L0

        Dim rng As Object, cl As Object, s As String
        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub

        Call SaveToXmlRng(rng) '保存数据到堆栈

        For Each cl In rng
            With cl
                s = .Value
                If Len(s) > 0 Then
                    .Value = m繁简转换(s, 0)
                End If
            End With
        Next

        Call SetOnUndo() '返回撤消操作提示

        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 银行卡号每隔四位数空格()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub

        Call SaveToXmlRng(rng) '保存数据到堆栈

        ' Redrawing is suspended during the loop, and L0 turns it back on so an error does not
        ' leave Excel without screen updates.
        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                ' A cell qualifies only if it holds at least five consecutive digits. n counts
                ' qualifying cells even if the replacement changes nothing.
                If s Like "*#####*" Then
                    n = n + 1
                    ' A space goes after every four-digit group unless that group ends the text.
                    ' "6222021234567890123" becomes "6222 0212 3456 7890 123", and
                    ' "1234567812345678" becomes "1234 5678 1234 5678" with no trailing space.
                    .Value = Reg.RegexReplace(s, "(\d{4})(?!$)", "$1 ")
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("添加完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)

        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    ''' <summary>
    ''' Runs a global VBScript RegExp and keeps the first capture group of each match. The patterns
    ''' passed in must therefore put the wanted value in group one. A dictionary removes duplicates
    ''' while keeping first-seen order, and the values are joined with "\". With no match the result
    ''' is "", so "a13800138000b13800138000" yields "13800138000".
    ''' </summary>
    Private Function RegexSubMatch(ByVal mText As String, ByVal mPattern As String) As String
        Dim mdic, Matches As Object, i As Integer, s As String, Regex
        mdic = CreateObject("scripting.dictionary")
        s = ""
        Regex = CreateObject("VBSCRIPT.REGEXP")
        With Regex
            .Global = True
            .Pattern = mPattern
            Matches = .Execute(mText)
        End With
        If Matches.Count > 0 Then
            For i = 0 To Matches.Count - 1
                With Matches.Item(i)
                    mText = .submatches(0)
                    If mdic.exists(mText) = False Then mdic(mText) = 0
                End With
            Next
            s = Join(mdic.keys(), "\")
        End If
        RegexSubMatch = s
    End Function

    Sub 两个字姓名中间加全角空格()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                ' Only cells of exactly two characters are touched. If the first character is
                ' outside the pattern's range the text is unchanged, but n still counts the cell.
                If Len(s) = 2 Then
                    n = n + 1
                    .Value = Reg.RegexReplace(s, "([一-﨩])(?!$)", "$1　")
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("添加完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 提取手机号码()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long, aDict As Object
        aDict = CreateObject("scripting.dictionary")

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                ' Cells without four consecutive digits are left alone. A qualifying cell with no
                ' phone match is overwritten with the empty string that RegexSubMatch returns.
                If s Like "*####*" Then
                    n = n + 1
                    ' The number must follow the start of the text or a non-digit.
                    ' "电话:138 0013 8000" yields "138 0013 8000".
                    .Value = RegexSubMatch(s, "(?:^|\D)(1[3-57-9]\d\s?\d{4}\s?\d{4})(?!\d)")

                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("提取完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 提取邮编()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long, aDict As Object
        aDict = CreateObject("scripting.dictionary")

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                If s Like "*####*" Then
                    n = n + 1
                    ' The non-digit or start anchor and the (?!\d) lookahead require a run of
                    ' exactly six digits. "邮编100080" yields "100080", while a seven-digit run
                    ' yields nothing.
                    .Value = RegexSubMatch(s, "(?:^|\D)(\d{6})(?!\d)")
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("提取完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 提取邮箱号码()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long, aDict As Object
        aDict = CreateObject("scripting.dictionary")

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                ' Only cells containing an @ reach the e-mail pattern.
                If s Like "*@*" Then
                    n = n + 1
                    ' This pattern's capture groups hold address fragments, not the whole address,
                    ' so RegexSubMatch, which keeps group one, would return the wrong text.
                    ' Reg.RegexMatch is used instead.
                    .Value = Reg.RegexMatch(s, "\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", vbTab)
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("提取完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 提取固定电话号码()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long, aDict As Object
        aDict = CreateObject("scripting.dictionary")

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                If s Like "*####*" Then
                    n = n + 1
                    ' \D must consume a preceding character, so a number at the very start of the
                    ' cell is not matched. The leading apostrophe makes Excel keep the result as
                    ' text, preserving the leading zero. "电话010-12345678" becomes "'010-12345678".
                    .Value = "'" & RegexSubMatch(s, "\D(0\d{2,3}[\-—]*\d{7,8})(?!\d)")
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("提取完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    Sub 提取银行卡号()
        On Error GoTo L0
        Dim rng As Object, cl As Object, s As String, n As Long, aDict As Object
        aDict = CreateObject("scripting.dictionary")

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        Call SaveToXmlRng(rng) '保存数据到堆栈

        xlApp.ScreenUpdating = False
        For Each cl In rng
            With cl
                s = .Value
                If s Like "*####*" Then
                    n = n + 1
                    ' The alternatives accept a 16- or 19-digit run starting with a nonzero digit,
                    ' or four groups of four digits, optionally followed by three more, separated
                    ' by half- or full-width spaces. For an unbroken 19-digit run, the 16-digit
                    ' alternative fails on (?!\d) and the 19-digit one matches. The apostrophe
                    ' stops Excel turning long digit strings into numbers, which would lose digits
                    ' beyond its 15-digit precision.
                    .Value = "'" & RegexSubMatch(s, "\D([1-9]\d{15}|[1-9]\d{18}|\d{4}[ 　]*\d{4}[ 　]*\d{4}[ 　]*\d{4}|\d{4}[ 　]*\d{4}[ 　]*\d{4}[ 　]*\d{4}[ 　]*\d{3})(?!\d)")
                End If
            End With
        Next
        xlApp.ScreenUpdating = True
        Call SetOnUndo() '返回撤消操作提示

        If n > 0 Then Msgboxa("提取完成", 1) Else Msgboxa("未找到符合条件的单元格", 1)
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Close()
        Exit Sub
L0:
        xlApp.ScreenUpdating = True
        Msgboxa(Err().Description, 1)
    End Sub

    ''' <summary>
    ''' Dispatches only when exactly one row is selected. Each run goes through the chosen method's
    ''' own error handler.
    ''' </summary>
    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        Dim s As String
        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    s = .SelectedItems(0).Text
                    If s <> "--------------" Then CallByName(Me, s, CallType.Method)
                End If
            End If
        End With
    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens help keyed by this form's Name, so renaming the form changes which help entry is
    ''' shown.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call ViewToolHelp(Me.Name)
    End Sub


End Class
