' Applies font formatting to regex matches inside the text of Excel cells. Load restores the
' form's options from settings keyed by the form name. The click handler builds a VBScript RegExp
' from the combo text and picks the cells to process. It snapshots the range, then reformats the
' characters of every match in each cell. Finally it saves the options and registers undo. SaveSet
' writes the same keys that Load reads, so the two lists must stay in step.
Imports Excel = Microsoft.Office.Interop.Excel
Public Class 高亮显示关键字 : Dim mToolName As String, new_Share As New M_Share
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me : .StartPosition = FormStartPosition.CenterScreen : .MaximizeBox = False : .MinimizeBox = False : .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle : mToolName = .Name : End With
        Words_Com.Text = mGetSetting(mToolName & "_查找的内容", "[输入关键字]") '查找的内容 
        Bold_Chk.Checked = mGetSetting(mToolName & "_字体加粗", True)
        Italic_Chk.Checked = mGetSetting(mToolName & "_字体倾斜", True)
        Underline_Chk.Checked = mGetSetting(mToolName & "_字体下划线", True)
        Size_Nud.Value = mGetSetting(mToolName & "_字体大小", 14)
        Red_Rad.Checked = mGetSetting(mToolName & "_字体红色", True)
        Green_Rad.Checked = mGetSetting(mToolName & "_字体绿色", False)
        Blue_Rad.Checked = mGetSetting(mToolName & "_字体蓝色", False)
        Pink_Rad.Checked = mGetSetting(mToolName & "_字体粉色", False)
        Black_Rad.Checked = mGetSetting(mToolName & "_字体黑色", False)
        Super_Rad.Checked = mGetSetting(mToolName & "_上标", False)
        Sub_Rad.Checked = mGetSetting(mToolName & "_下标", False)
        ' Preset patterns offered in the combo box: runs of digits, of Latin letters, and of
        ' characters in a range beginning at the common CJK ideographs.
        Dim tss() = {"[0-9]+", "[a-zA-Z]+", "[一-﨩]+"}
        Words_Com.Items.AddRange(tss)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo mErr
        Dim mResult, mColor, mRng, myValue$, mIndex
        If Words_Com.Text = "" Then Msgboxa("请先输入查找的关键字", 1) : Exit Sub
        Dim xlFont As Object, str As String, REG As Object
        str = Words_Com.Text
        ' The combo text is used as a raw pattern, so characters like "." or "(" act as regex
        ' syntax. An invalid pattern raises an error that jumps to mErr. Global makes Execute
        ' return every match, not just the first.
        REG = CreateObject("VBSCRIPT.REGEXP") : With REG : .Global = True : .Pattern = str : End With
        ' Selecting a single cell widens the search to the used range; otherwise only the
        ' selection is processed.
        If xlApp.Selection.Count = 1 Then mRng = new_Share.GetUsedToRng(Nothing) Else mRng = new_Share.GetSelectToRng(Nothing)
        If mRng Is Nothing Then Msgboxa("当前选定单元格中没有内容", 1) : Exit Sub
        ' Called before any formatting, so what it records reflects the cells before this run;
        ' SetOnUndo is called only after the loop.
        SaveToXmlRng(mRng)
        Dim iSize% = Size_Nud.Value, iBold As Boolean = Bold_Chk.Checked, iItalic As Boolean = Italic_Chk.Checked, iSuperscript As Boolean = Super_Rad.Checked, iSubscript As Boolean = Sub_Rad.Checked, _
        iUnderline$ : If Underline_Chk.Checked Then iUnderline = 2 Else iUnderline = 1
        ' The first checked option in this order wins.
        If Red_Rad.Checked Then
            mColor = Color.Red
        ElseIf Green_Rad.Checked Then
            mColor = Color.Green
        ElseIf Blue_Rad.Checked Then
            mColor = Color.Blue
        ElseIf Black_Rad.Checked Then
            mColor = Color.Black
        ElseIf Pink_Rad.Checked Then
            mColor = Color.Magenta
        End If
        ' Excel takes the colour as an OLE number.
        mColor = ColorTranslator.ToOle(mColor)
        xlApp.ScreenUpdating = False
        Dim xlCell As Object, i As Long, mStart As Integer, mLen As Integer
        ' i counts matching cells, not matches. For example, "ab12cd34" with "[0-9]+" adds 1 to i
        ' but formats two spans.
        For Each xlCell In mRng
            myValue = xlCell.Value
            If REG.test(myValue) = True Then
                mResult = REG.Execute(myValue) : i = i + 1
                With xlCell
                    For mIndex = 0 To mResult.Count - 1
                        ' RegExp FirstIndex is zero-based while Characters Start is one-based. In
                        ' the example, matches at 2 and 6 become Start 3 and Start 7, each with
                        ' Length 2.
                        mStart = mResult.Item(mIndex).firstindex + 1 : mLen = mResult.Item(mIndex).Length
                        With .Characters(Start:=mStart, Length:=mLen).Font
                            .Bold = iBold
                            .Italic = iItalic
                            .Underline = iUnderline
                            .Size = iSize
                            .Color = mColor
                            .Subscript = iSubscript
                            .Superscript = iSuperscript
                        End With
                    Next
                End With
            End If
        Next
        If i > 0 Then Msgboxa("共找到" & i & "条记录", 1) Else Msgboxa("未找到包含关键字的单元格", 1)
        ' Screen updating is restored before settings are saved and undo is registered.
        xlApp.ScreenUpdating = True : SaveSet() : SetOnUndo()
        ' Closing after a run is governed by a shared setting that defaults to True.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub
' Restores screen updating here too, so a failure part-way through does not leave Excel frozen.
mErr:   xlApp.ScreenUpdating = True : Msgboxa(Err.Description, 1)
    End Sub

    Sub SaveSet()
        mSaveSetting(mToolName & "_查找的内容", Words_Com.Text)
        mSaveSetting(mToolName & "_字体加粗", Bold_Chk.Checked)
        mSaveSetting(mToolName & "_字体倾斜", Italic_Chk.Checked)
        mSaveSetting(mToolName & "_字体下划线", Underline_Chk.Checked)
        mSaveSetting(mToolName & "_字体大小", Size_Nud.Value)
        mSaveSetting(mToolName & "_字体红色", Red_Rad.Checked)
        mSaveSetting(mToolName & "_字体绿色", Green_Rad.Checked)
        mSaveSetting(mToolName & "_字体蓝色", Blue_Rad.Checked)
        mSaveSetting(mToolName & "_字体粉色", Pink_Rad.Checked)
        mSaveSetting(mToolName & "_字体黑色", Black_Rad.Checked)
        mSaveSetting(mToolName & "_上标", Super_Rad.Checked)
        mSaveSetting(mToolName & "_下标", Sub_Rad.Checked)
    End Sub

    Private Sub Italic_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Italic_Chk.CheckedChanged

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

    End Sub
End Class
