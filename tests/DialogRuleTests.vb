Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>The rules the dialogs rest on: the conditions of 多功能筛选 and 按条件选取单元格, the decimals of 生成随机数,
''' the separators of 拆分成多行, the regex modes, the text extractions, the grouping of 相同单元格分类合并, the keys
''' of 数据查询之高级Vlookup and the pieces of 单元格分列.</summary>
<TestFixture>
Public Class DialogRuleTests
    ''' <summary>
    ''' A1 holds the header 名 and A3 an empty string, which leaves that cell blank, so the filters
    ''' meet one blank cell among the five data cells.
    ''' </summary>
    Private Shared ReadOnly Cells As Object(,) = {{"名"}, {"苹果"}, {""}, {"apple"}, {"123"}, {"青苹果2"}}

    ''' <summary>
    ''' The third argument is the visible values of rows 2 to 6, in row order and joined by single
    ''' spaces. A visible blank cell adds an empty piece, hence the leading space for 不等于→ and 不包含→.
    ''' 不包含→ 苹果 also hides 青苹果2, while 等于→ keeps only the whole-cell match.
    ''' </summary>
    <TestCase("非空单元格", "", "苹果 apple 123 青苹果2")>
    <TestCase("等于→", "苹果", "苹果")>
    <TestCase("不等于→", "苹果", " apple 123 青苹果2")>
    <TestCase("不包含→", "苹果", " apple 123")>
    <TestCase("纯英文", "", "apple")>
    <TestCase("纯数字", "", "123")>
    <TestCase("包含数字", "", "123 青苹果2")>
    <TestCase("其他正则→", "^青", "青苹果2")>
    Public Sub FilterConditions(ByVal condition As String, ByVal text As String, ByVal shown As String)
        Harness.NewBook()
        Dim app As Excel.Application = Harness.App
        app.Range("A1:A6").Value = Cells
        app.Range("A2").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.多功能筛选)("多功能筛选")
        f.Column_Com.SelectedIndex = 0
        f.Condition_Com.Text = condition
        f.Text_Text.Text = text
        f.Button1.PerformClick()
        Application.DoEvents()
        ' Range(2, 5) gives rows 2 to 6. CStr turns a blank cell's Nothing into an empty string,
        ' which supplies the empty piece the expectations count on.
        Dim visible = Enumerable.Range(2, 5).Where(Function(r) Not CBool(app.ActiveSheet.Rows(r).Hidden)).Select(Function(r) CStr(app.Range("A" & r).Value))
        Assert.That(String.Join(" ", visible), [Is].EqualTo(shown))
    End Sub

    ''' <summary>
    ''' With 0 decimals only whole numbers may appear. The 2-decimal pattern also admits one decimal
    ''' place or none, because 7.50 or 7.00 reads back as the Double 7.5 or 7, and CStr drops the
    ''' trailing zeros.
    ''' </summary>
    <TestCase(0, "^\d+$")>
    <TestCase(2, "^\d+\.\d{1,2}$|^\d+$")>
    Public Sub RandomDecimals(ByVal decimals As Integer, ByVal pattern As String)
        Harness.NewBook()
        Harness.App.Range("A1:A20").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.生成随机数)("生成随机数")
        f.Min_Nud.Value = 5
        f.Max_Nud.Value = 9
        f.Decimal_Nud.Value = decimals
        ' RandomNumbersStayInRangeAndUnique sets Repeat_Chk and expects distinct values, but with
        ' 0 decimals 5 to 9 holds only five whole numbers for twenty cells.
        f.Repeat_Chk.Checked = False
        f.Button1.PerformClick()
        For Each v As Object In CType(Harness.App.Range("A1:A20").Value, Object(,))
            Assert.That(CDbl(v), [Is].InRange(5.0, 9.0))
            Assert.That(CStr(v), Does.Match(pattern))
        Next
    End Sub

    ''' <summary>
    ''' rows counts the pieces below the header 成员. 、, puts two separators in the box and both of
    ''' them split 张、李,王 into three. A separator absent from the text leaves the single row 张.
    ''' </summary>
    <TestCase("、", "张、李", 2)>
    <TestCase("空格", "张 李 王", 3)>
    <TestCase("、,", "张、李,王", 3)>
    <TestCase(",", "张", 1)>
    Public Sub SplitSeparators(ByVal separator As String, ByVal text As String, ByVal rows As Integer)
        Harness.NewBook()
        Harness.App.Range("A1:A2").Value = New Object(,) {{"成员"}, {text}}
        Dim f = DialogTests.Open(Of Global.Excel工具.拆分成多行)("拆分成多行")
        f.Column_Com.SelectedIndex = 0
        f.SplitText_Com.Text = separator
        f.Button1.PerformClick()
        Application.DoEvents()
        Dim made As Excel.Worksheet = Harness.App.ActiveSheet
        ' UsedRange counts the header row too, so three pieces give four used rows.
        Assert.That(made.UsedRange.Rows.Count, [Is].EqualTo(rows + 1))
        Assert.That(made.Range("A2").Value, [Is].EqualTo("张"))
    End Sub

    ''' <summary>
    ''' Cells are read row by row through DialogTests.Column and joined by spaces. An emptied cell
    ''' becomes an empty string, so an emptied middle cell shows as two adjacent spaces, as in 1234
    ''' 9.
    ''' </summary>
    Private Shared Function Joined(ByVal address As String) As String
        Return String.Join(" ", DialogTests.Column(address).Select(Function(v) CStr(v)))
    End Function

    ''' <summary>
    ''' A5 is blank and no case selects it, not even 不包含 苹果 or 结尾不是 果, which its empty text would
    ''' meet. 等于 selects A1 but not 青苹果, so it compares the whole cell. A multi-area selection's
    ''' address lists its areas separated by commas.
    ''' </summary>
    <TestCase("等于", "苹果", "$A$1")>
    <TestCase("不包含", "苹果", "$A$2,$A$4")>
    <TestCase("开头是", "青", "$A$3")>
    <TestCase("结尾不是", "果", "$A$2,$A$4")>
    Public Sub TextConditionsSelectCells(ByVal condition As String, ByVal text As String, ByVal selected As String)
        Harness.NewBook()
        Harness.App.Range("A1:A5").Value = New Object(,) {{"苹果"}, {"香蕉"}, {"青苹果"}, {"梨"}, {Nothing}}
        Dim f = DialogTests.Open(Of Global.Excel工具.按条件选取单元格)("按条件选取单元格")
        f.TextCondition_Com.Text = condition
        f.Text_Text.Text = text
        f.TextSelect_Btn.PerformClick()
        Assert.That(Harness.App.Selection.Address, [Is].EqualTo(selected))
    End Sub

    ''' <summary>
    ''' The cells hold 1, 2, 3, 3 and abc. 在...之间 2-3 includes both ends; 不在...之间 gives only 1, so
    ''' the text cell counts for neither. 最多值 selects both cells of 3, the value that occurs twice.
    ''' </summary>
    <TestCase("大于等于", "3", "3 3")>
    <TestCase("在...之间", "2-3", "2 3 3")>
    <TestCase("不在...之间", "2-3", "1")>
    <TestCase("最多值", "", "3 3")>
    Public Sub NumberConditionsSelectCells(ByVal condition As String, ByVal number As String, ByVal selected As String)
        Harness.NewBook()
        Harness.App.Range("A1:A5").Value = New Object(,) {{1}, {2}, {3}, {3}, {"abc"}}
        Dim f = DialogTests.Open(Of Global.Excel工具.按条件选取单元格)("按条件选取单元格")
        f.NumCondition_Com.Text = condition
        f.Num_Text.Text = number
        f.InteriorColor_Com.Text = "红色"
        f.NumSelect_Btn.PerformClick()
        Dim cells As IEnumerable(Of Object) = CType(Harness.App.Selection, IEnumerable).Cast(Of Object)()
        Assert.That(String.Join(" ", cells.Select(Function(c) CStr(c.Value))), [Is].EqualTo(selected))
        ' 255 is Excel's colour number for pure red, since red sits in the low byte. Every
        ' selected cell must carry it.
        Assert.That(cells.All(Function(c) CInt(c.Interior.Color) = 255))
    End Sub

    ''' <summary>
    ''' Each case is invalid: an empty text for 包含, a range without the dash, and a range whose low
    ''' end 3 lies above its high end 1. Each case expects a toast holding the message and a
    ''' selection still at A1.
    ''' </summary>
    <TestCase("TextSelect_Btn", "包含", "", "文本内容不能为空")>
    <TestCase("NumSelect_Btn", "在...之间", "3", "数值内容应为 数字-数字 格式")>
    <TestCase("NumSelect_Btn", "在...之间", "3-1", "不能小于")>
    Public Sub ConditionMistakesAreAnswered(ByVal button As String, ByVal condition As String, ByVal text As String, ByVal message As String)
        Harness.NewBook()
        Harness.App.Range("A1:A2").Value = New Object(,) {{1}, {2}}
        Dim f = DialogTests.Open(Of Global.Excel工具.按条件选取单元格)("按条件选取单元格")
        ' Both the text controls and the number controls get the same values, so one TestCase
        ' shape serves whichever button is pressed.
        f.TextCondition_Com.Text = condition
        f.NumCondition_Com.Text = condition
        f.Text_Text.Text = text
        f.Num_Text.Text = text
        ' With True, Controls.Find also searches nested containers, and (0) throws if no control
        ' has that name.
        CType(f.Controls.Find(button, True)(0), Button).PerformClick()
        Assert.That(Harness.Toasts(), Has.Some.Contains(message))
        Assert.That(Harness.App.Selection.Address, [Is].EqualTo("$A$1"))
    End Sub

    ''' <summary>
    ''' The cells hold a12b34, cd and X9. Button2 with \d+ keeps only the matched digits and empties
    ''' cd. The two Button3 cases leave the text alone and differ only in IgnoreCase_Chk, which
    ''' moves the expected selection from A3 to all three cells. Button4 with [a-z] and the answer
    ''' No strips the lower-case letters but leaves X9.
    ''' </summary>
    <TestCase("Button2", "\d+", False, "Yes", "1234  9", "$A$1:$A$3")>
    <TestCase("Button3", "x", False, "Yes", "a12b34 cd X9", "$A$3")>
    <TestCase("Button3", "x", True, "Yes", "a12b34 cd X9", "$A$1:$A$3")>
    <TestCase("Button4", "[a-z]", True, "No", "1234  X9", "$A$1:$A$3")>
    Public Sub RegexModes(ByVal button As String, ByVal pattern As String, ByVal caseSensitive As Boolean, ByVal answer As String, ByVal cells As String, ByVal selected As String)
        Harness.NewBook()
        Harness.App.Range("A1:A3").Value = New Object(,) {{"a12b34"}, {"cd"}, {"X9"}}
        Harness.App.Range("A1:A3").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.正则表达式查找替换)("正则表达式查找替换")
        f.FindStr_Com.Text = pattern
        f.ReplaceStr_Com.Text = ""
        f.IgnoreCase_Chk.Checked = caseSensitive
        DialogTests.Press(CType(f.Controls.Find(button, True)(0), Button), answer)
        Harness.StopAnswering()
        Assert.That(Joined("A1:A3"), [Is].EqualTo(cells))
        Assert.That(Harness.App.Selection.Address, [Is].EqualTo(selected))
    End Sub

    ''' <summary>
    ''' 13800138000 occurs twice but is listed once, together with the spaced number, joined by a
    ''' backslash in order of first appearance. 编号12345 has only five digits, so A1 ends up empty.
    ''' </summary>
    <TestCase("提取手机号码", "甲13800138000乙139 0013 9000,13800138000", "13800138000\139 0013 9000")>
    <TestCase("提取邮箱号码", "邮箱：12345@qq.com。", "12345@qq.com")>
    <TestCase("提取邮编", "杭州市 310000", "310000")>
    <TestCase("提取银行卡号", "卡号：6222 0212 3456 7890", "6222 0212 3456 7890")>
    <TestCase("提取固定电话号码", "电话：010-12345678", "010-12345678")>
    <TestCase("提取手机号码", "编号12345", "")>
    Public Sub TextExtractions(ByVal operation As String, ByVal text As String, ByVal extracted As String)
        Harness.NewBook()
        Harness.App.Range("A1").Value = text
        Harness.App.Range("A1").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.多功能文本处理)("多功能文本处理")
        DialogTests.DoubleClickItem(f.L1, operation)
        ' Prefixing "" turns an emptied cell's Nothing into an empty string, so the no-hit case
        ' compares equal.
        Assert.That("" & Harness.App.Range("A1").Value, [Is].EqualTo(extracted))
    End Sub

    ''' <summary>
    ''' Columns A and B are ticked as the key and column C is merged with a line feed. The two 一 甲
    ''' rows are not adjacent, since 一 乙 lies between them, yet they become one row 张 and 李 in the
    ''' first row's place. 二 甲 and the row with a blank A stay apart, because both columns must
    ''' agree. That blank gives the empty first cell of " 甲 孙".
    ''' </summary>
    <Test>
    Public Sub RowsAreGroupedByEveryTickedColumn()
        Harness.NewBook()
        Harness.App.Range("A1:C6").Value = New Object(,) {{"组", "班", "人"}, {"一", "甲", "张"}, {"一", "乙", "王"}, {"一", "甲", "李"}, {"二", "甲", "赵"}, {Nothing, "甲", "孙"}}
        Harness.App.Range("A1").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.相同单元格分类合并)("相同单元格分类合并")
        f.Group_Chklist.SetItemChecked(0, True)
        f.Group_Chklist.SetItemChecked(1, True)
        f.MergColumn_Com.SelectedIndex = 2
        f.JoinText_Com.Text = "换行符"
        DialogTests.Press(f.Button1)
        Assert.That(String.Join(";", Harness.Rows(Harness.App.ActiveSheet.UsedRange.Value, " ")), [Is].EqualTo("组 班 人;一 甲 张" & vbLf & "李;一 乙 王;二 甲 赵; 甲 孙"))
    End Sub

    ''' <summary>
    ''' The outcomes show that both 名 and 班 decide a match. 张 一 finds 90, 80 and 90 and fills 90|80,
    ''' each value once. li matches LI only when IgnoreCase_Chk is ticked, giving 70. 赵 一 finds
    ''' nothing, since the other sheet has 赵 only under 二. 王 keeps its existing 旧 rather than
    ''' getting 60. With Mark_Chk a miss is written as 【未匹配到数据】; without it the cell stays empty,
    ''' hence the trailing space.
    ''' </summary>
    <TestCase(False, True, "90|80 【未匹配到数据】 旧 【未匹配到数据】")>
    <TestCase(True, False, "90|80 70 旧 ")>
    Public Sub VlookupKeysJoinTheTickedColumns(ByVal ignoreCase As Boolean, ByVal mark As Boolean, ByVal filled As String)
        Dim book As Excel.Workbook = Harness.NewBook()
        Harness.App.Range("A1:C5").Value = New Object(,) {{"名", "班", "分"}, {"张", "一", Nothing}, {"li", "二", Nothing}, {"王", "三", "旧"}, {"赵", "一", Nothing}}
        Dim other As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        other.Range("A1:C7").Value = New Object(,) {{"名", "班", "分"}, {"张", "一", 90}, {"张", "一", 80}, {"张", "一", 90}, {"LI", "二", 70}, {"王", "三", 60}, {"赵", "二", 50}}
        book.Sheets(1).Activate()
        Harness.App.Range("A1").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.数据查询之高级Vlookup)("数据查询之高级Vlookup")
        f.Condition_List.SetItemChecked(1, True)
        f.Result_Com.SelectedIndex = 2
        f.Sheet_Com.Text = other.Name
        f.Search_List.SetItemChecked(1, True)
        f.Return_Com.SelectedIndex = 2
        f.IgnoreCase_Chk.Checked = ignoreCase
        f.Mark_Chk.Checked = mark
        DialogTests.Press(f.Button1)
        Assert.That(Joined("C2:C5"), [Is].EqualTo(filled))
    End Sub

    <Test>
    Public Sub CellSplitsKeepEveryPiece()
        Dim app As Excel.Application = Harness.App
        Harness.NewBook()
        app.Range("A1:A2").Value = New Object(,) {{"a" & vbLf & "b"}, {"c" & vbLf & "d" & vbLf & "e"}}
        app.Range("A1").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.单元格分列)("单元格分列")
        f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("换行符"), True)
        f.CheckedListBox1.SelectedIndex = f.CheckedListBox1.Items.IndexOf("换行符")
        f.Result_Check.Checked = False
        DialogTests.Press(f.Button1)
        Assert.That(app.Range("A1:C2").Value, [Is].EqualTo(New Object(,) {{"a", "b", Nothing}, {"c", "d", "e"}}), "the ticked line feed separates")

        Harness.NewBook()
        ' abcde in pieces of 2 gives ab, cd and the shorter e. 205 x's give 102 pairs and one
        ' single x, which is 103 pieces, so the last lands in column 103 of row 2.
        app.Range("A1:A2").Value = New Object(,) {{"abcde"}, {New String("x"c, 205)}}
        app.Range("A1").Select()
        f = DialogTests.Open(Of Global.Excel工具.单元格分列)("单元格分列")
        f.TabControl1.SelectedIndex = 1
        f.Blank_Check.Checked = False
        f.SplitNum.Value = 2
        f.Result_Check.Checked = False
        DialogTests.Press(f.Button1)
        Assert.That(app.Range("A1:C1").Value, [Is].EqualTo(New Object(,) {{"ab", "cd", "e"}}), "a shorter last piece is kept")
        Assert.That(app.Cells(2, 103).Value, [Is].EqualTo("x"), "more than 101 pieces")

        Harness.NewBook()
        app.Range("A1:A2").Value = New Object(,) {{"ab12"}, {"cd34"}}
        app.Range("A1").Select()
        f = DialogTests.Open(Of Global.Excel工具.单元格分列)("单元格分列")
        f.TabControl1.SelectedIndex = 2
        f.Same_Check.Checked = False
        f.Result_Check.Checked = False
        DialogTests.Press(f.Button1)
        Assert.That(app.Range("A1:B2").Value, [Is].EqualTo(New Object(,) {{"ab", "12"}, {"cd", "34"}}))
        ' A single Undo must restore both cells and clear column B, so the whole type split counts
        ' as one undoable step.
        app.Undo()
        Assert.That(app.Range("A1:B2").Value, [Is].EqualTo(New Object(,) {{"ab12", Nothing}, {"cd34", Nothing}}), "a type split is undone")
    End Sub
End Class
