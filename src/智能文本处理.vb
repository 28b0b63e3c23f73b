''' <summary>
''' A form that applies one of five text operations to every cell of the current selection: adding
''' text, deleting characters by position, removing spaces, deleting characters of a chosen kind, or
''' changing case. On load, the form restores the last chosen operation, and that choice fills the
''' option combo boxes through RunType_Com_SelectedIndexChanged. Button1_Click dispatches to the
''' routine for the chosen operation. Each routine gets the selection from new_Share.GetSelectToRng,
''' passes it to M_Main.SaveToXmlRng before writing any cell, rewrites cell values in a For Each
''' loop, and then calls M_Main.SetOnUndo. Settings are stored under keys prefixed with the form's
''' Name.
''' </summary>
Public Class 智能文本处理

    ''' <summary>
    ''' Holds the form's Name and is used as the prefix for every saved setting key, so each tool
    ''' keeps its own settings.
    ''' </summary>
    Dim mToolName As String
    ''' <summary>
    ''' Supplies GetSelectToRng; every routine stops with a message when it returns Nothing.
    ''' </summary>
    Dim new_Share As New M_Share
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With

        With RunType_Com
            .Items.AddRange(New Object() {"添加文本", "按位置删除字符", "删除空格", "删除指定类型文本", "改变大小写"})

            ' Setting Text to a saved item selects it, which raises SelectedIndexChanged and fills
            ' TextType_Com and StringPos_Com before the user does anything.
            .Text = CStr(M_Main.mGetSetting(mToolName & "_运行工具", "添加文本"))
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        Blank_Chk.Checked = CBool(M_Main.mGetSetting(mToolName & "_忽略空格", CStr(True)))

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    Private Sub RunType_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunType_Com.SelectedIndexChanged


        Dim i As Integer
        Dim strAry As Object

        Dim textstring As String
        textstring = Me.RunType_Com.Text
        TextType_Com.Items.Clear()
        StringPos_Com.Items.Clear()

        ' Each case fills TextType_Com with choices and shows StringPos_Com only for the two
        ' positional operations; the processing routines read back SelectedIndex, so the order of
        ' these items is part of their contract.
        Select Case textstring
            Case "添加文本"
                ' For adding text, the only suggestion is the last text saved by 添加文本, so the
                ' previous entry reappears.
                strAry = New Object() {M_Main.mGetSetting(mToolName & "_添加文本", "")}
                StringPos_Com.Visible = True
                Label3.Visible = True
                ts.Text = "添加文本:"
                With StringPos_Com
                    .Items.Add("在首字符前")
                    .Items.Add("在尾字符后")
                    ' Position items are index 0 for "before first", 1 for "after last", and then
                    ' index i+1 for "after character i", for i from 1 to 50.
                    For i = 1 To 50
                        .Items.Add("在第" & i & "个字符后")
                    Next
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    .Text = .Items(0)
                End With
            Case "按位置删除字符"
                strAry = New String() {"1个字符", "2个字符", "3个字符", "4个字符", "5个字符", "6个字符", "7个字符", "8个字符", "9个字符", "10个字符"}
                StringPos_Com.Visible = True
                Label3.Visible = True
                ts.Text = "删除字符:"
                With StringPos_Com
                    .Items.Add("从左往右")
                    .Items.Add("从右往左")
                    For i = 1 To 50
                        .Items.Add("从第" & i & "个字符开始")
                    Next
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    .Text = .Items(0)
                End With
            Case "删除空格"
                strAry = New String() {"所有多余空格", "首部空格", "尾部空格", "所有的空格"}
                StringPos_Com.Visible = False
                Label3.Visible = False
                ts.Text = "删除:"
            Case "删除指定类型文本"
                strAry = New String() {"非打印字符", "英文字符", "中文字符", "数字", "非英文字符&数字&空格", "非数字", "非中文字符", "非英文字符&空格"}
                StringPos_Com.Visible = False
                Label3.Visible = False
                ts.Text = "删除所有:(支持手动输入正则)"
            Case "改变大小写"
                strAry = New String() {"大写字母", "小写字母", "单词首字大写", "段落首字大写", "tOGGLE cASE 样式"}
                StringPos_Com.Visible = False
                Label3.Visible = False
                ts.Text = "更改成:"
        End Select
        TextType_Com.Items.AddRange(strAry)
        TextType_Com.Text = strAry(0)

        ' The chosen operation is saved on every change, so the next load reopens on it.
        M_Main.mSaveSetting(mToolName & "_运行工具", textstring)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim textstring As String

        ' Any runtime error in the dispatched routine jumps to L0 and is shown as a message box
        ' instead of propagating.
        On Error GoTo L0
        textstring = Me.RunType_Com.Text

        Select Case textstring
            Case "添加文本"
                添加文本()
            Case "按位置删除字符"
                删除文本()
            Case "删除空格"
                删除空格()
            Case "删除指定类型文本"
                删除指定类型文本()
            Case "改变大小写"
                改变大小写()
        End Select

        M_Main.Msgboxa("处理完成", 1)
        Exit Sub
L0:
        MsgBox(Err.Description)
    End Sub

    ''添加文本
    Sub 添加文本()


        Dim cPosition As Integer
        Dim mPosition As Integer
        Dim mText As String
        Dim blankstr As Boolean
        Dim oldstring As String
        Dim newstring As String
        Dim rng As Object
        Dim c


        mPosition = StringPos_Com.SelectedIndex
        mText = TextType_Com.Text
        blankstr = Blank_Chk.Checked


        If mText = "" Then M_Main.Msgboxa("未输入要添加的文本", 1) : Exit Sub
        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then M_Main.Msgboxa("选定单元格中没有内容", 1) : Exit Sub

        M_Main.SaveToXmlRng(rng)
        ' 9999 stands for "after the last character" and is clamped to the string length below;
        ' otherwise index n means after character n-1. For example, index 3 ("after character 2")
        ' on "abc" gives cPosition 2, which produces "ab" + text + "c".
        Select Case StringPos_Com.SelectedIndex
            Case 0  '首位
                cPosition = 0
            Case 1  '尾位
                cPosition = 9999
            Case Else
                cPosition = CInt(StringPos_Com.SelectedIndex - 1)
        End Select

        For Each c In rng
            oldstring = c.value
            ' When Blank_Chk is checked, empty cells are skipped and text is inserted into the
            ' others. When it is unchecked, every cell, including non-empty ones, is overwritten
            ' with mText alone.
            If blankstr = True Then
                If oldstring <> "" Then
                    mPosition = cPosition
                    If mPosition >= Len(oldstring) Then mPosition = Len(oldstring)
                    newstring = Strings.Left(oldstring, mPosition) & mText & Strings.Right(oldstring, Len(oldstring) - mPosition)
                    c.value = newstring
                End If
            Else
                c.value = mText
            End If
        Next c
        M_Main.SetOnUndo()

        M_Main.mSaveSetting(mToolName & "_添加文本", mText)
    End Sub

    Sub 删除文本()


        Dim cPosition As Integer
        Dim mPosition As Integer
        Dim mNum As Integer
        Dim blankstr As Boolean
        Dim oldstring As String
        Dim newstring As String
        Dim rng As Object
        Dim endPos As Integer
        Dim c


        mPosition = StringPos_Com.SelectedIndex
        ' The count choices are "1个字符" to "10个字符" in order, so index 0 means one character.
        mNum = TextType_Com.SelectedIndex + 1
        blankstr = Blank_Chk.Checked

        If StringPos_Com.Text = "" Then M_Main.Msgboxa("未输入要删除的字符个数", 1) : Exit Sub
        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then M_Main.Msgboxa("选定单元格中没有内容", 1) : Exit Sub

        M_Main.SaveToXmlRng(rng)
        Select Case StringPos_Com.SelectedIndex
            Case 0  '从左往右
                cPosition = 0
            Case 1  '从右往左
                cPosition = 9999
            Case Else
                ' Index 2 is "start at character 1", so subtracting 2 gives the zero-based start
                ' that String.Remove expects.
                cPosition = CInt(StringPos_Com.SelectedIndex - 2)
        End Select

        For Each c In rng
            oldstring = c.value
            If cPosition <> 9999 Then  '从左往右
                endPos = cPosition + mNum
                ' Pads short strings with ⊙ so Remove never runs past the end, and the padding is
                ' stripped afterwards. For example, "abc" with start 0 and count 5 becomes
                ' "abc⊙⊙", Remove leaves "", and "" is written.
                If Len(oldstring) < endPos Then oldstring += New String("⊙"c, endPos - Len(oldstring))
                If oldstring <> "" Then
                    newstring = oldstring.Remove(cPosition, mNum)
                    c.value = Replace(newstring, "⊙", "")
                End If
            Else  '从右往左
                ' Any value of 9999 is treated as "from the right": the last mNum characters are
                ' dropped, so "abcdef" with 2 gives "abcd", and strings no longer than mNum become
                ' empty.
                endPos = Len(oldstring) - mNum
                If endPos <= 0 Then
                    c.value = ""
                Else
                    c.value = Strings.Left(oldstring, endPos)
                End If
            End If
        Next c

        M_Main.SetOnUndo()
    End Sub
    ''删除空格
    Sub 删除空格()

        Dim i As Integer
        Dim oldstring As String
        Dim rng As Object
        Dim c

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then M_Main.Msgboxa("选定单元格中没有内容", 1) : Exit Sub

        M_Main.SaveToXmlRng(rng)

        ' The index follows the item order set in RunType_Com_SelectedIndexChanged: 0 removes
        ' extra spaces, 1 removes leading spaces, 2 removes trailing spaces, and 3 removes all
        ' spaces. Only the space character is affected, not tabs or line breaks.
        i = TextType_Com.SelectedIndex
        For Each c In rng
            oldstring = c.value
            If Len(oldstring) > 0 Then
                Select Case i
                    Case 0  '删除所有多余空格
                        ' Trim removes leading and trailing spaces; inner runs of spaces become one.
                        oldstring = Trim(M_Main.Reg.RegexReplace(oldstring, " {2,}", " "))
                    Case 1  '删除首部空格
                        oldstring = LTrim(oldstring)
                    Case 2  '删除尾部空格
                        oldstring = RTrim(oldstring)
                    Case 3  '删除所有空格
                        oldstring = Replace(oldstring, " ", "")
                End Select
                c.value = oldstring
            End If
        Next c
        M_Main.SetOnUndo()

    End Sub

    ''删除指定字符
    Sub 删除指定类型文本()

        Dim oldstring As String
        Dim newstring As String
        Dim c, rng
        Dim reg As String

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then M_Main.Msgboxa("选定单元格中没有内容", 1) : Exit Sub

        M_Main.SaveToXmlRng(rng)
        ' Named choices are mapped to patterns below. Any other typed text falls through Case Else
        ' unchanged and is used directly as a regular expression.
        reg = TextType_Com.Text
        If reg = "" Then
            M_Main.Msgboxa("删除类型不能为空", 1)
            Exit Sub
        End If
        Select Case reg
            Case "非打印字符"
                reg = "[\r\n\t]"
            Case "英文字符"
                reg = "[A-Za-z]"
            Case "中文字符"

                ' The Chinese option matches the character range written in this class, and its
                ' negated form is used for "非中文字符".
                reg = "[一-﨩]"

            Case "数字"

                reg = "[0-9]"

            Case "非英文字符&数字&空格"
                reg = "[^a-zA-Z0-9 ]"
            Case "非数字"
                reg = "[^0-9]"
            Case "非中文字符"
                reg = "[^一-﨩]"
            Case "非英文字符&空格"
                reg = "[^a-zA-Z ]"
            Case Else
        End Select
        For Each c In rng
            oldstring = c.value
            If Len(oldstring) > 0 Then
                ' Cells are written only when the pattern matches, so cells without a match keep
                ' their original value.
                If M_Main.Reg.RegexTest(oldstring, reg) = True Then
                    newstring = M_Main.Reg.RegexReplace(oldstring, reg, "")
                    c.value = newstring
                End If
            End If
        Next c

        M_Main.SetOnUndo()
    End Sub

    ''改变大小写
    Sub 改变大小写()

        Dim mType As Integer
        Dim oldstring As String
        Dim rng As Object
        Dim c

        rng = new_Share.GetSelectToRng(Nothing)
        If rng Is Nothing Then M_Main.Msgboxa("选定单元格中没有内容", 1) : Exit Sub

        M_Main.SaveToXmlRng(rng)
        ' Index order: 0 upper, 1 lower, 2 each word capitalised (the host application's worksheet
        ' Proper function), 3 sentence style, 4 toggle.
        mType = TextType_Com.SelectedIndex
        For Each c In rng
            oldstring = c.value
            If Len(oldstring) > 0 Then
                Select Case mType
                    Case 0  '大写
                        oldstring = UCase(oldstring)
                    Case 1  '小写
                        oldstring = LCase(oldstring)
                    Case 2  '每个单词首字符大写
                        oldstring = M_Main.xlApp.WorksheetFunction.Proper(oldstring)
                    Case 3  '每个段落首字符大写
                        oldstring = SentenceCase(oldstring)
                    Case 4  '每个字符切换大小写
                        oldstring = ToggleCase(oldstring)
                End Select
                c.value = oldstring
            End If
        Next c

        M_Main.SetOnUndo()
    End Sub


    ''' <summary>
    ''' Swaps case only for ASCII letters by moving the character code 32 up or down, so 'a' (97)
    ''' becomes 'A' (65) and the reverse. All other characters are rebuilt from their code
    ''' unchanged.
    ''' </summary>
    Private Function ToggleCase(ByVal s)

        Dim intCharCode As Long
        Dim strOutput As String = ""
        Dim i As Long
        Dim length As Long = Len(s)
        For i = 1 To length
            intCharCode = Asc(Mid(s, i, 1))
            If (intCharCode >= 97 And intCharCode <= 122) Then
                strOutput = strOutput + Chr(intCharCode - 32)
            ElseIf (intCharCode >= 65 And intCharCode <= 90) Then
                strOutput = strOutput + Chr(intCharCode + 32)
            Else
                strOutput = strOutput + Chr(intCharCode)
            End If
        Next
        Return strOutput
    End Function

    ''' <summary>
    ''' Upper-cases the first character and lower-cases the rest, except that after ".", "?" or "!"
    ''' the next letter is upper-cased. Characters between the mark and that letter are lower-cased
    ''' without clearing the flag. For example, "hello. WORLD" becomes "Hello. World".
    ''' </summary>
    Private Function SentenceCase(ByVal s)

        Dim c As String
        Dim i As Long
        Dim newCap As Boolean = False
        Dim length As Long
        Dim strOutput As String = ""
        length = Len(s)

        ' Strings.Left returns an empty string for empty input, and the loop below does not run
        ' for lengths under 2.
        strOutput = UCase(Strings.Left(s, 1))

        For i = 2 To length
            c = Mid(s, i, 1)
            If newCap Then
                If c Like "[A-Z,a-z]" Then
                    strOutput += UCase(c)
                    newCap = False
                Else
                    strOutput += LCase(c)
                End If
            Else
                If (c = "." Or c = "?" Or c = "!") Then
                    newCap = True
                    strOutput += c
                Else
                    strOutput += LCase(c)
                End If
            End If
        Next

        Return strOutput

    End Function

End Class
