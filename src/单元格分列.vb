' Splits the text of the selected worksheet column into several columns in one of three ways,
' chosen by the active tab: at separator characters, into fixed-length chunks, or by character
' type. On load, the column is scanned for candidate separators, which fill the checklist, and
' checking items rebuilds a negated character class in SplitText through itemCheck. Each split
' routine reads the column as a 2-D array and gets tab-joined matches from M_Main.Reg.RegexMatch.
' It lays the pieces out row by row in wArr and writes them either to a new workbook or over the
' source column and the cells to its right. The type patterns are restored from settings on load
' and saved back after a fixed-column type split.
Imports Microsoft.Office.Interop

Public Class 单元格分列

    ''' <summary>
    ''' Every routine gets its column range from GetSelectColumnToRng and stops when it returns
    ''' Nothing.
    ''' </summary>
    Dim M_Share_1 As New M_Share
    ''' <summary>
    ''' Prefix for the settings keys read in Initialization and written in saveSet.
    ''' </summary>
    Private mToolName As String

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    Private Sub 单元格分列_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Initialization()
    End Sub
    ''' <summary>
    ''' Fills the separator checklist, then gives each type combo its preset patterns and shows the
    ''' saved pattern, falling back to that same preset; the keys match the ones saveSet writes.
    ''' </summary>
    Public Sub Initialization()
        加载分割符()
        With Cn_Com
            .Items.AddRange(New Object() {"[一-﨩]+"})
            .Text = M_Main.mGetSetting(mToolName & "_中文正则", "[一-﨩]+")
        End With
        With En_Com
            .Items.AddRange(New Object() {"[A-Za-z ]+", "[A-Za-z]+"})
            .Text = M_Main.mGetSetting(mToolName & "_英文正则", "[A-Za-z ]+")
        End With
        With Num_Com
            .Items.AddRange(New Object() {"[0-9]+"})
            .Text = M_Main.mGetSetting(mToolName & "_数字正则", "[0-9]+")
        End With
        With Other_Com
            .Items.AddRange(New Object() {"[^A-Za-z 一-﨩0-9]+"})
            .Text = M_Main.mGetSetting(mToolName & "_其他正则", "[^A-Za-z 一-﨩0-9]+")
        End With
    End Sub

    ''' <summary>
    ''' Called only after a fixed-column type split, so edited patterns are shown again on the next
    ''' load.
    ''' </summary>
    Public Sub saveSet()
        M_Main.mSaveSetting(mToolName & "_其他正则", Other_Com.Text)
        M_Main.mSaveSetting(mToolName & "_英文正则", En_Com.Text)
        M_Main.mSaveSetting(mToolName & "_中文正则", Cn_Com.Text)
        M_Main.mSaveSetting(mToolName & "_数字正则", Num_Com.Text)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Tab 0 splits at separators, tab 1 by character count and tab 2 by character type.
        Select Case TabControl1.SelectedIndex
            Case 0
                按字符拆分()
            Case 1
                按字数拆分()
            Case 2
                按类型拆分()
        End Select
    End Sub

    ''' <summary>
    ''' Collects every distinct character in the selected column that is not a letter, digit or
    ''' Chinese character, and offers it as a separator.
    ''' </summary>
    Public Sub 加载分割符()
        Dim wSheet As Object = M_Main.xlApp.ActiveWorkbook.ActiveSheet

        Dim mCol As Integer = M_Main.xlApp.ActiveCell.Column

        Dim xArr, mDic, mRng As Object
        Dim i As Long, mText As String
        mDic = CreateObject("scripting.dictionary")
        mRng = M_Share_1.GetSelectColumnToRng(0, Nothing)
        If mRng Is Nothing Then
            Msgboxa("单元格所在列没有内容，请先选择有内容", 1)
            Exit Sub
        End If
        xArr = mRng.value
        ' A one-cell range returns a scalar Value, not a 2-D array, so the row loop below cannot
        ' run.
        If Not IsArray(xArr) Then
            Msgboxa("当前列中只有一个单元格有内容，无法运行该功能", 1)
            Exit Sub
        End If
        For i = 1 To UBound(xArr, 1)
            Dim mInSheet, mVal As String, k As Integer, t As String, mLen As Integer

            mInSheet = xArr(i, 1)  '列里面的数据
            For k = 1 To Len(mInSheet)
                t = mInSheet(k - 1)
                ' Letters, digits and Chinese characters are never offered as separators.
                If t Like "[0-9A-Za-z一-﨩]" Then
                    Continue For
                End If
                ' Newline and space are listed by name so they can be seen; itemCheck maps the
                ' names back.
                Select Case t
                    Case vbLf
                        t = "换行符"
                    Case " "
                        t = "空格"
                End Select
                ' mText is a tab-separated list without duplicates; cells "a,b" and "c;d,e" give
                ' the items "," and ";".
                If InStr(mText, t) = 0 Then
                    mText = mText + t + vbTab
                End If
            Next
        Next
        ' Drops the trailing tab so Split does not yield an empty last item.
        If Len(mText) > 0 Then
            mText = Strings.Left(mText, Len(mText) - 1)
        End If
        ' When no separator is found, the checklist keeps its earlier items.
        If mText <> "" Then
            CheckedListBox1.Items.Clear()
            CheckedListBox1.Items.AddRange(Split(mText, vbTab))
        End If
    End Sub

    Private Sub All_Check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles All_Check.CheckedChanged
        Dim t As Boolean = All_Check.Checked, i As Integer
        With CheckedListBox1
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    .SetItemChecked(i, t)
                Next
                ' Rebuilds SplitText once after the bulk check change.
                itemCheck()
            End If
        End With
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        SelectType(TabControl1.SelectedIndex)

    End Sub

    Private Sub CheckedListBox1_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedValueChanged
        itemCheck()
    End Sub

    ''' <summary>
    ''' Builds a negated class from the checked separators; checking "," and "空格" gives "[^, ]".
    ''' </summary>
    Sub itemCheck()
        Dim mDic As Object = CreateObject("scripting.dictionary"), i As Integer, kk As String
        With CheckedListBox1
            For i = 0 To .Items.Count - 1
                If .GetItemChecked(i) Then
                    kk = Replace(Replace(.GetItemText(.Items(i)), "空格", " "), "换行符", "\n")
                    ' Prefixes a backslash to \ [ ( ^ { | and -, which could otherwise change the
                    ' meaning of the class; "]" is handled next.
                    If kk Like "[\[(^{|-]" Then
                        kk = "\" & kk
                    End If
                    If kk = "]" Then
                        kk = "\" & kk
                    End If
                    ' Dictionary keys drop duplicates before they are joined.
                    mDic(kk) = 0
                End If
            Next
            If mDic.count > 0 Then
                SplitText.Text = "[^" & Join(mDic.keys, "") & "]"
            Else
                SplitText.Text = ""
            End If
        End With
    End Sub

    Sub SelectType(ByVal mIndex As Integer)
        Select Case mIndex
            Case 0

            Case 1

            Case 2
                ' The type tab starts in fixed-column mode.
                Same_Check.Checked = True
        End Select
    End Sub

    Sub 按字符拆分()
        Dim mSplit As String = SplitText.Text, mVbArr As Object, mRng As Object
        Dim i As Integer, j As Integer, mVal As String, wArr(0, 0), mMaxVal As Object, max As Integer
        If mSplit = "" Then
            Msgboxa("请先输入做为分割的字符", 1)
            Exit Sub
        End If
        ' Text that already starts with [^, as itemCheck produces, is used as is; other typed
        ' characters are wrapped as a negated class.
        If Not mSplit Like "[\[]^*" Then
            mSplit = "[^" & mSplit & "]"
        End If
        ' With "+" each match is a maximal run of non-separator text, so "[^,]+" on "a,,b" gives
        ' "a" and "b" with no empty column between them.
        mSplit = mSplit & "+"
        If Reserved_Check.Checked Then
            ' Appends the separator class and turns both "]+" into "]*", so "[^,]+" becomes
            ' "[^,]*[,]*" and each piece keeps its trailing separators, e.g. "a," and "b".
            mSplit = Replace(mSplit & Replace$(mSplit, "[^", "["), "]+", "]*")
        End If
        mRng = M_Share_1.GetSelectColumnToRng(0, Nothing)
        If mRng Is Nothing Then
            Msgboxa("选定列没有内容", 1)
            Exit Sub
        End If
        mVbArr = mRng.value
        ' Each row has room for 101 pieces (column indices 0 to 100) and grows for a cell with more.
        ReDim wArr(UBound(mVbArr, 1), 100)
        For i = 1 To UBound(mVbArr, 1)
            mVal = mVbArr(i, 1)
            If mVal <> "" Then
                ' j is the piece count minus one; "a,b,c" gives j = 2, which means three columns.
                mMaxVal = Split(M_Main.Reg.RegexMatch(mVal, mSplit, vbTab), vbTab)
                j = UBound(mMaxVal, 1)
                '得到总列数
                If max < j Then
                    max = j
                End If
                ' Preserve can only resize the last dimension, which is why pieces run along the
                ' second one.
                If max > UBound(wArr, 2) Then ReDim Preserve wArr(UBound(mVbArr, 1), max)
                For j = 0 To UBound(mMaxVal, 1)
                    ' The leading apostrophe makes Excel store the piece as text, so "007" keeps
                    ' its zeros.
                    wArr(i - 1, j) = "'" & mMaxVal(j)
                Next
            End If
        Next
        ' max stays 0 when no non-empty cell produced more than one piece.
        If max = 0 Then
            Msgboxa("未找到需要拆分的字符", 1)
            Exit Sub
        End If
        '数据处理完接下来处理结果的展示操作
        If Result_Check.Checked Then
            ' After the loop i equals the row count plus one, which matches wArr's rows 0 to n;
            ' three cells give Resize(4, max + 1).
            M_Main.xlApp.Workbooks.Add()
            '将结果放在新的工作表中
            M_Main.xlApp.ActiveSheet.Range("A1").Resize(i, max + 1) = wArr
        Else
            '将结果放在原工作表
            M_Main.SaveToXmlRng(mRng.Resize(i, max + 1))
            ' The first piece replaces the source cell itself, so only the columns to its right
            ' are checked for content before they are overwritten.
            If M_Main.xlApp.WorksheetFunction.CountA(mRng.Offset(, 1).Resize(i, max + 1)) > 0 Then
                If MsgBox("是否替换现有单元格中内容", vbYesNo, "拆分后替换原来的内容") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            mRng.Resize(i, max + 1) = wArr
            Call M_Main.SetOnUndo()
        End If
        ' Closes the form after a split when the shared auto-close setting is on, which it is by
        ' default.
        If M_Main.mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cuts each cell into chunks of at most SplitNum characters.
    ''' </summary>
    Sub 按字数拆分()
        Dim mNum As String, mRng As Object
        Dim i As Integer, j As Integer, mVal As String, mVbArr, wArr(0, 0), mMaxVal As Object, max As Integer
        If Blank_Check.Checked Then
            ' With spaces ignored, each piece is 1 to n non-space characters, so a shorter last
            ' piece is kept. Spaces count as characters otherwise.
            mNum = "[^ ]{1," & SplitNum.Value & "}"
        Else
            ' Greedy matching fills each chunk first: ".{1,3}" on "abcdefg" gives "abc", "def" and
            ' "g".
            mNum = ".{1," & SplitNum.Value & "}"
        End If
        mRng = M_Share_1.GetSelectColumnToRng(0, Nothing)
        If mRng Is Nothing Then
            Msgboxa("选定列没有内容", 1)
            Exit Sub
        End If
        mVbArr = mRng.value
        ReDim wArr(UBound(mVbArr, 1), 100)
        For i = 1 To UBound(mVbArr, 1)
            mVal = mVbArr(i, 1)
            If mVal <> "" Then
                mMaxVal = Split(M_Main.Reg.RegexMatch(mVal, mNum, vbTab), vbTab)
                j = UBound(mMaxVal, 1)
                '得到总列数
                If max < j Then
                    max = j
                End If
                ' Widens wArr the same way as the separator split, for a cell with more than 101
                ' chunks.
                If max > UBound(wArr, 2) Then ReDim Preserve wArr(UBound(mVbArr, 1), max)
                For j = 0 To UBound(mMaxVal, 1)
                    wArr(i - 1, j) = "'" & mMaxVal(j)
                Next
            End If
        Next
        ' max stays 0 when no cell is longer than one chunk.
        If max = 0 Then
            Msgboxa("字符数不够拆分", 1)
            Exit Sub
        End If
        '数据处理完接下来处理结果的展示操作
        If Result_Check.Checked Then
            M_Main.xlApp.Workbooks.Add()
            '将结果放在新的工作表中
            M_Main.xlApp.ActiveSheet.Range("A1").Resize(i, max + 1) = wArr
        Else
            '将结果放在原工作表
            If M_Main.xlApp.WorksheetFunction.CountA(mRng.Offset(, 1).Resize(i, max + 1)) > 0 Then
                If MsgBox("是否替换现有单元格中内容", vbYesNo, "拆分后替换原来的内容") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            M_Main.SaveToXmlRng(mRng.Resize(i, max + 1))
            mRng.Resize(i, max + 1) = wArr
            Call M_Main.SetOnUndo()
        End If
        If M_Main.mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Splits by character type, either into runs in reading order or into five fixed columns.
    ''' </summary>
    Sub 按类型拆分()
        Dim mRng As Object, wArr(0, 0) As Object, max As Integer, str, mRegX, mReg As String
        mReg = Cn_Com.Text
        Dim cE As String = En_Com.Text
        Dim cZ As String = Num_Com.Text
        Dim cO As String = Other_Com.Text

        mRng = M_Share_1.GetSelectColumnToRng(0, Nothing)
        If mRng Is Nothing Then
            Msgboxa("选定列没有内容", 1)
            Exit Sub
        End If

        Dim mVbArr As Object = mRng.value, mMaxVal, mVal
        Dim i As Integer, j As Integer, L

        If Not Same_Check.Checked Then
            ReDim wArr(UBound(mVbArr, 1), 100)
            ' Alternates digit, letter-and-space, Chinese and other runs, so "abc123中文" gives
            ' three pieces.
            mRegX = "\d+|[a-zA-Z ]+|[一-﨩]+|[^0-9a-zA-Z一-﨩 ]+"
            For i = 1 To UBound(mVbArr, 1)
                str = mVbArr(i, 1)

                If str <> "" Then
                    mMaxVal = Split(M_Main.Reg.RegexMatch(str, mRegX, vbTab), vbTab)
                    j = UBound(mMaxVal, 1)
                    '得到总列数
                    If max < j Then
                        max = j
                    End If
                    If max > UBound(wArr, 2) Then ReDim Preserve wArr(UBound(mVbArr, 1), max)
                    For j = 0 To UBound(mMaxVal, 1)
                        wArr(i - 1, j) = "'" & mMaxVal(j)
                    Next
                End If
            Next
            If max = 0 Then
                Msgboxa("当前数据不需要拆分", 1)
                Exit Sub
            End If
            '数据处理完接下来处理结果的展示操作
            If Result_Check.Checked Then
                M_Main.xlApp.Workbooks.Add()
                '将结果放在新的工作表中
                M_Main.xlApp.ActiveSheet.Range("A1").Resize(i, max + 1) = wArr
            Else
                If M_Main.xlApp.WorksheetFunction.CountA(mRng.Offset(, 1).Resize(i, max + 1)) > 0 Then
                    If MsgBox("是否替换现有单元格中内容", vbYesNo, "拆分后替换原来的内容") = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                M_Main.SaveToXmlRng(mRng.Resize(i, max + 1))
                mRng.Resize(i, max + 1) = wArr
                Call M_Main.SetOnUndo()
            End If
        Else
            ' Fixed columns: the original text, then the English, Chinese, number and other
            ' matches.
            ReDim wArr(UBound(mVbArr, 1), 4)

            For i = 1 To UBound(mVbArr, 1)
                str = mVbArr(i, 1)
                If str <> "" Then
                    '匹配出不同类型的分类
                    wArr(i - 1, 0) = str
                    ' With an empty joiner, all matches are concatenated; "a1b2" with "[0-9]+"
                    ' gives "12".
                    wArr(i - 1, 1) = M_Main.Reg.RegexMatch(str, cE, "")
                    wArr(i - 1, 2) = M_Main.Reg.RegexMatch(str, mReg, "")
                    wArr(i - 1, 3) = M_Main.Reg.RegexMatch(str, cZ, "")
                    wArr(i - 1, 4) = M_Main.Reg.RegexMatch(str, cO, "")
                End If
            Next
            If Result_Check.Checked Then
                M_Main.xlApp.Workbooks.Add()
                '将结果放在新的工作表中
                M_Main.xlApp.ActiveSheet.Range("A1").Resize(, 5) = New String() {"原内容", "英文", "中文", "数字", "其他"}
                ' In a new workbook, the headers take row 1, so the data starts at A2.
                M_Main.xlApp.ActiveSheet.Range("A2").Resize(i, 5) = wArr
            Else
                '将结果放在原工作表
                If M_Main.xlApp.WorksheetFunction.CountA(mRng.Offset(, 1).Resize(i, 5)) > 0 Then
                    If MsgBox("是否替换现有单元格中内容", vbYesNo, "拆分后替换原来的内容") = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                ' On the original sheet there is no header row, and column 0 writes the source
                ' text back over itself.
                M_Main.SaveToXmlRng(mRng.Resize(i, 5))
                mRng.Resize(i, 5) = wArr
                Call M_Main.SetOnUndo()
            End If
            ' Persists the four type patterns used by this split.
            saveSet()
        End If
        If M_Main.mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If

    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

End Class
