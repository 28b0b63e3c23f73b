Imports Microsoft.Office.Interop
Imports NUnit.Framework
Imports M = Excel工具.M_Main

''' <summary>The dialog tools, each opened through the program (RunMacro with its name) on a sheet filled here, its
''' controls set and its apply button pressed.</summary>
<TestFixture>
Public Class DialogTests
    Private Shared Function App() As Excel.Application
        Return Harness.App
    End Function

    ''' <summary>
    ''' ActiveSheet is read anew on each call, so after a tool activates another sheet, Sheet()
    ''' returns that sheet.
    ''' </summary>
    Private Shared Function Sheet() As Excel.Worksheet
        Return App.ActiveSheet
    End Function

    ''' <summary>Runs the tool and returns its open dialog.</summary>
    Friend Shared Function Open(Of T As Form)(ByVal tool As String) As T
        ' DoEvents lets the dialog load and show. Last then picks the newest open form of type T,
        ' because an earlier instance may still be open; StyleFromTheListDressesTheTable opens
        ' 美化表格 twice. Last throws if no such form is open.
        M.RunMacro(tool)
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Friend Shared Sub Press(ByVal b As Button, ByVal ParamArray answers() As String)
        ' Answers are handed over before the click, because PerformClick runs the handler
        ' synchronously and any prompt it raises comes up inside that call.
        If answers.Length > 0 Then Harness.Answer(answers)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>What a user's click does to a control: the events it raises (MouseDown, DoubleClick, ...).</summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal args As EventArgs)
        ' Calls the protected On<name> method whose one parameter matches the runtime type of
        ' args, for example OnMouseDown(MouseEventArgs). Unlike PerformClick, this can raise
        ' MouseDown, which carries the mouse button. GetMethod returns Nothing for an unknown
        ' name, and the Invoke then throws.
        c.GetType().GetMethod("On" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(c, {args})
        Application.DoEvents()
    End Sub

    Friend Shared Sub DoubleClickItem(ByVal list As ListView, ByVal text As String)
        ' First throws if no item has the text. The selection is cleared so that the DoubleClick
        ' handler finds only this item in SelectedItems.
        Dim item = list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = text)
        list.SelectedItems.Clear()
        item.Selected = True
        Raise(list, "DoubleClick", EventArgs.Empty)
    End Sub

    Friend Shared Function Column(ByVal address As String) As Object()
        ' A multi-cell Value is a two-dimensional array, and Cast flattens it row by row, so A2:B2
        ' gives A2 then B2. A single cell returns a scalar and the CType fails, so address must
        ' span at least two cells. Numbers come back as Double.
        Return CType(App.Range(address).Value, Object(,)).Cast(Of Object)().ToArray()
    End Function

    ''' <summary>
    ''' Only the 300-character cell is listed, with its length in the second column; the header and
    ''' 短 are not. Button3 exports the row 2 and the length 300 to A2:B2.
    ''' </summary>
    <Test>
    Public Sub LongCellsAreListedAndExported()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{"备注"}, {New String("x"c, 300)}, {"短"}}
        Dim f = Open(Of Global.Excel工具.检查单元格字数)("检查单元格字数")
        Assert.That(f.List1.Items.Count, [Is].EqualTo(1))
        Assert.That(f.List1.Items(0).SubItems(1).Text, [Is].EqualTo("300"))
        Press(f.Button3)
        Assert.That(Column("A2:B2"), [Is].EqualTo({2.0, 300.0}), "the export lists row and length")
    End Sub

    ''' <summary>
    ''' StartR and EndR both 1 mark row 1 as the header. Each data row gets its own copy of it, with
    ''' a blank row between slips: 姓名, 张, blank, 姓名, 李.
    ''' </summary>
    <Test>
    Public Sub PaySlipsRepeatTheHeaderAboveEveryRow()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"姓名", "工资"}, {"张", 100}, {"李", 200}}
        Dim f = Open(Of Global.Excel工具.一键生成工资条)("一键生成工资条")
        f.StartR_Nud.Value = 1
        f.EndR_Nud.Value = 1
        Press(f.Button1)
        Assert.That(Column("A1:A5"), [Is].EqualTo(New Object() {"姓名", "张", Nothing, "姓名", "李"}))
    End Sub

    ''' <summary>
    ''' Ten cells, the range 1 to 10, 0 decimals and Repeat_Chk set leave room only for each whole
    ''' number once, so the values are compared as a set.
    ''' </summary>
    <Test>
    Public Sub RandomNumbersStayInRangeAndUnique()
        Harness.NewBook()
        App.Range("A1:A10").Select()
        Dim f = Open(Of Global.Excel工具.生成随机数)("生成随机数")
        f.Min_Nud.Value = 1
        f.Max_Nud.Value = 10
        f.Decimal_Nud.Value = 0
        f.Repeat_Chk.Checked = True
        Press(f.Button1)
        Dim values = Column("A1:A10").Select(Function(v) CDbl(v)).ToList()
        Assert.That(values, [Is].EquivalentTo(Enumerable.Range(1, 10).Select(Function(i) CDbl(i))), "ten unique whole numbers from 1 to 10")
    End Sub

    ''' <summary>
    ''' Rows 1 to 4 with a blank row after every 2 give 1, 2, blank, 3, 4, blank, and rows 5 to 8
    ''' only move down. On tab 1 a blank row goes wherever column A changes, after the header too,
    ''' since 类 differs from 甲.
    ''' </summary>
    <Test>
    Public Sub BlankRowsAreInsertedEveryNRowsOrWhereAValueChanges()
        Harness.NewBook()
        App.Range("A1:A8").Value = New Object(,) {{1}, {2}, {3}, {4}, {5}, {6}, {7}, {8}}
        App.Range("A1:A4").Select()
        Dim f = Open(Of Global.Excel工具.插入间隔空行)("插入间隔空行")
        f.StartRow_Com.Text = "1"
        f.EndRow_Com.Text = "4"
        f.StepRow_Nud.Value = 2
        f.insertRow_Nud.Value = 1
        Press(f.Button1)
        Assert.That(Column("A1:A6"), [Is].EqualTo(New Object() {1.0, 2.0, Nothing, 3.0, 4.0, Nothing}))
        Assert.That(Column("A7:A10"), [Is].EqualTo(New Object() {5.0, 6.0, 7.0, 8.0}), "rows below the end row stay together")
        Harness.NewBook()
        App.Range("A1:A4").Value = New Object(,) {{"类"}, {"甲"}, {"甲"}, {"乙"}}
        f = Open(Of Global.Excel工具.插入间隔空行)("插入间隔空行")
        f.TabControl1.SelectedIndex = 1
        f.Column_Com.SelectedIndex = 0
        f.InsertRow1_Nud.Value = 1
        Press(f.Button1)
        Assert.That(Column("A1:A6"), [Is].EqualTo(New Object() {"类", Nothing, "甲", "甲", Nothing, "乙"}))
    End Sub

    ''' <summary>
    ''' Each result row pairs file|sheet with the value from B2, and B1 names the address $B$2.
    ''' EquivalentTo ignores order, so the order in which the files are read does not matter. The No
    ''' goes to the prompt that Button3 raises.
    ''' </summary>
    <Test>
    Public Sub SameCellsOfEveryFileAreCollected()
        Dim dir As String = IO.Path.Combine(Harness.Temp, "汇总")
        IO.Directory.CreateDirectory(dir)
        For Each n In {"一", "二"}
            Dim b As Excel.Workbook = App.Workbooks.Add()
            b.Sheets(1).Range("B2").Value = n & "的值"
            b.SaveAs(IO.Path.Combine(dir, n & ".xlsx"))
            b.Close()
        Next
        Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.相同格式表格汇总)("相同格式表格汇总")
        f.mPath_Text.Text = dir
        f.Dress_Text.Text = "B2"
        Press(f.Button3, "No")
        Assert.That(Column("A2:B3"), [Is].EquivalentTo(New Object() {"一.xlsx|Sheet1", "一的值", "二.xlsx|Sheet1", "二的值"}))
        Assert.That(App.Range("B1").Value, [Is].EqualTo("$B$2"))
    End Sub

    ''' <summary>
    ''' Step 1 colours rows 1 and 3 with 255, the BGR form of RGB 255,0,0, and rows 2 and 4 report
    ''' white. An unfilled cell also reports white through Interior.Color, so the Undo check uses
    ''' ColorIndex, where -4142 is xlColorIndexNone, meaning no fill.
    ''' </summary>
    <Test>
    Public Sub EveryOtherRowIsShaded()
        Harness.NewBook()
        App.Range("A1:B4").Value = 1
        App.Range("A1:B4").Select()
        Dim f = Open(Of Global.Excel工具.隔行标色)("隔行标色")
        f.StepRow_Com.Text = "1"
        f.NormalColor_Rab.Checked = True
        f.Color_Btn.BackColor = Drawing.Color.FromArgb(255, 0, 0)
        Press(f.Button2)
        Assert.That(Enumerable.Range(1, 4).Select(Function(r) CInt(App.Range("A" & r).Interior.Color)), [Is].EqualTo({255, &HFFFFFF, 255, &HFFFFFF}))
        App.Undo()
        Assert.That(CInt(App.Range("A1").Interior.ColorIndex), [Is].EqualTo(-4142), "Undo brings the plain cells back")
    End Sub

    ''' <summary>
    ''' 200 rows make 5 pages, which the dialog offers as its end page. Odd pages 1 to 8 with one
    ''' copy log one job per existing page, 1, 3 and 5; each line holds the sheet, the page as both
    ''' start and end, and the copy count. Page 7 prints nothing and raises no toast. print.log is
    ''' deleted first, so only this test's lines are read.
    ''' </summary>
    <Test>
    Public Sub OddPagesArePrintedOnePageAJob()
        Harness.NewBook()
        For r As Integer = 1 To 200
            App.Range("A" & r).Value = r
        Next
        Dim log As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "print.log")
        If IO.File.Exists(log) Then IO.File.Delete(log)
        Dim f = Open(Of Global.Excel工具.双面打印)("双面打印")
        Assert.That(f.EndP_Nud.Value, [Is].EqualTo(Sheet().PageSetup.Pages.Count).And.EqualTo(5))
        f.StartP_Nud.Value = 1
        f.EndP_Nud.Value = 8
        f.Count_Nud.Value = 1
        f.Odd_Rad.Checked = True
        Press(f.Button1, "Yes")
        Assert.That(IO.File.ReadAllLines(log), [Is].EqualTo({1, 3, 5}.Select(Function(p) String.Join(vbTab, "Sheet1", p, p, 1))), "pages past the last print nothing")
        Assert.That(Harness.Toasts(), [Is].Empty)
    End Sub

    ''' <summary>
    ''' 以关键字结尾 matches 苹果 and 青苹果, while 完全匹配 matches 苹果 alone. Assigning a TextBox the text it
    ''' already holds raises no TextChanged, so Find_Text is emptied first to make the search run
    ''' again. The export opens a second workbook.
    ''' </summary>
    <Test>
    Public Sub FindListsHitsWithTheirRowsAndExports()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"名", "注"}, {"苹果", "红"}, {"青苹果", "绿"}}
        Dim f = Open(Of Global.Excel工具.快速查找)("快速查找")
        f.Range_Com.Text = "当前工作表"
        f.Match_Com.Text = "以关键字结尾"
        f.Find_Text.Text = "苹果"
        Application.DoEvents()
        Assert.That(f.L1.Items.Count, [Is].EqualTo(2))
        f.Match_Com.Text = "完全匹配"
        f.Find_Text.Text = ""
        f.Find_Text.Text = "苹果"
        Application.DoEvents()
        Assert.That(f.L1.Items.Count, [Is].EqualTo(1))
        Press(f.Button1)
        Assert.That(App.Workbooks.Count, [Is].EqualTo(2), "the export makes a new workbook")
    End Sub

    ''' <summary>
    ''' With exact matching the pairs run in order, and each sees the earlier result: a becomes b,
    ''' then every b becomes c. ab matches no whole pair and is kept.
    ''' </summary>
    <Test>
    Public Sub PairsOfAReplaceListAreAppliedInOrder()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{"a"}, {"b"}, {"ab"}}
        App.Range("A1:A3").Select()
        Dim f = Open(Of Global.Excel工具.批量替换)("批量替换")
        f.ReplaceList_Text.Text = "a|b" & vbCrLf & "b|c"
        f.ExactMatch_Chk.Checked = True
        f.Select_Rad.Checked = True
        Press(f.Button1)
        Assert.That(Column("A1:A3"), [Is].EqualTo(New Object() {"c", "c", "ab"}), "whole-cell pairs, each seeing the earlier result")
    End Sub

    ''' <summary>
    ''' From B2 inside the filled block A1:C5, a left press on Down_Btn moves to the bottom edge B5.
    ''' A right press on UP_Btn selects from B2 up to B1. MouseDown is raised before Click because
    ''' only MouseDown carries the button.
    ''' </summary>
    <Test>
    Public Sub JumpButtonsGoToTheEdgesOrSelectToThem()
        Harness.NewBook()
        App.Range("A1:C5").Value = 1
        App.Range("B2").Select()
        Dim f = Open(Of Global.Excel工具.快速跳转)("快速跳转")
        Raise(f.Down_Btn, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Raise(f.Down_Btn, "Click", EventArgs.Empty)
        Assert.That(App.Selection.Address, [Is].EqualTo("$B$5"))
        App.Range("B2").Select()
        Raise(f.UP_Btn, "MouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Raise(f.UP_Btn, "Click", EventArgs.Empty)
        Assert.That(App.Selection.Address, [Is].EqualTo("$B$1:$B$2"), "a right click selects to the edge")
    End Sub

    ''' <summary>
    ''' The first listed style is applied by double-click and its name is saved under 美化表格_最近一次样式.
    ''' After the fill is cleared, LastUse_Btn on a freshly opened dialog applies that saved style
    ''' again.
    ''' </summary>
    <Test>
    Public Sub StyleFromTheListDressesTheTable()
        Harness.NewBook()
        App.Range("A1:C4").Value = New Object(,) {{"名", "数", "额"}, {"甲", 1, 2}, {"乙", 3, 4}, {"丙", 5, 6}}
        App.Range("A1:C4").Select()
        Dim f = Open(Of Global.Excel工具.美化表格)("美化表格")
        Dim style As String = f.L1.Items(0).Text
        DoubleClickItem(f.L1, style)
        Assert.That(CInt(App.Range("B3").Interior.ColorIndex), [Is].Not.EqualTo(-4142), "the body is filled")
        Assert.That(App.Range("A1").Font.Bold Or CInt(App.Range("A1").Interior.Color) <> CInt(App.Range("A3").Interior.Color), "the title row stands out")
        Assert.That(M.mGetSetting("美化表格_最近一次样式"), [Is].EqualTo(style))
        App.Range("A1:C4").Interior.ColorIndex = -4142
        f = Open(Of Global.Excel工具.美化表格)("美化表格")
        Press(f.LastUse_Btn)
        Assert.That(CInt(App.Range("B3").Interior.ColorIndex), [Is].Not.EqualTo(-4142), "the last style again")
    End Sub

    ''' <summary>
    ''' The bands switch wherever column A changes: 甲's two rows share one colour, 乙 takes the other
    ''' and 丙 goes back to the first. Excel colours are BGR, so &amp;HFF0000 is ColorBtn2's blue and
    ''' 255 is ColorBtn1's red.
    ''' </summary>
    <Test>
    Public Sub RowsAreBandedWhereTheColumnChanges()
        Harness.NewBook()
        App.Range("A1:A5").Value = New Object(,) {{"类"}, {"甲"}, {"甲"}, {"乙"}, {"丙"}}
        Dim f = Open(Of Global.Excel工具.间隔标色)("间隔标色")
        f.Column_Com.SelectedIndex = 0
        f.ColorBtn1_Btn.BackColor = Drawing.Color.FromArgb(255, 0, 0)
        f.ColorBtn2_Btn.BackColor = Drawing.Color.FromArgb(0, 0, 255)
        Press(f.Button1)
        Assert.That(Enumerable.Range(2, 4).Select(Function(r) CInt(App.Range("A" & r).Interior.Color)), [Is].EqualTo({&HFF0000, &HFF0000, 255, &HFF0000}))
    End Sub

    ''' <summary>
    ''' The expected order is read back from the list Button2 sorted. The test therefore asks only
    ''' that this order differs from 丙, 甲, 乙 and that Button5 gives the sheets exactly that order.
    ''' </summary>
    <Test>
    Public Sub SheetsAreSortedByName()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "丙"
        book.Sheets.Add(After:=book.Sheets(1)).Name = "甲"
        book.Sheets.Add(After:=book.Sheets(2)).Name = "乙"
        Dim f = Open(Of Global.Excel工具.工作表排序)("工作表排序")
        Press(f.Button2)
        Dim expected = f.L1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
        Assert.That(expected, [Is].Not.EqualTo({"丙", "甲", "乙"}), "the list is reordered")
        Press(f.Button5)
        Assert.That(book.Sheets.Cast(Of Excel.Worksheet)().Select(Function(w) w.Name), [Is].EqualTo(expected))
    End Sub

    ''' <summary>
    ''' 包含→ 苹果 hides the blank cell and 香蕉. Button3 turns the AutoFilter off. 空单元格 then leaves only
    ''' the blank row 3 visible.
    ''' </summary>
    <Test>
    Public Sub FilterConditionsHideTheOtherRows()
        Harness.NewBook()
        App.Range("A1:A5").Value = New Object(,) {{"名"}, {"苹果"}, {""}, {"香蕉"}, {"青苹果"}}
        App.Range("A2").Select()
        Dim f = Open(Of Global.Excel工具.多功能筛选)("多功能筛选")
        f.Column_Com.SelectedIndex = 0
        f.Condition_Com.Text = "包含→"
        f.Text_Text.Text = "苹果"
        Press(f.Button1)
        Assert.That(Enumerable.Range(2, 4).Select(Function(r) CBool(Sheet().Rows(r).Hidden)), [Is].EqualTo({False, True, True, False}))
        Press(f.Button3)
        Assert.That(Sheet().AutoFilterMode, [Is].False)
        f.Condition_Com.Text = "空单元格"
        Press(f.Button1)
        Assert.That(Enumerable.Range(2, 4).Select(Function(r) CBool(Sheet().Rows(r).Hidden)), [Is].EqualTo({True, False, True, True}))
    End Sub

    ''' <summary>
    ''' 张 and 李 each get a row repeating 一 from column A, and 二 moves down to row 4.
    ''' </summary>
    <Test>
    Public Sub ACellSplitsIntoRowsThatRepeatTheOtherColumns()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"组", "成员"}, {"一", "张,李"}, {"二", "王"}}
        Dim f = Open(Of Global.Excel工具.拆分成多行)("拆分成多行")
        f.Column_Com.SelectedIndex = 1
        f.SplitText_Com.Text = ","
        Press(f.Button1)
        Assert.That(App.ActiveSheet.Range("A1:B4").Value, [Is].EqualTo(New Object(,) {{"组", "成员"}, {"一", "张"}, {"一", "李"}, {"二", "王"}}))
    End Sub

    ''' <summary>
    ''' c-d-e gives three columns, while a-b leaves its third cell empty.
    ''' </summary>
    <Test>
    Public Sub ACellSplitsIntoColumnsAtTheTickedSeparators()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"a-b"}, {"c-d-e"}}
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.单元格分列)("单元格分列")
        f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("-"), True)
        f.SplitText.Text = "-"
        f.Result_Check.Checked = False
        Press(f.Button1)
        Assert.That(App.Range("A1:C2").Value, [Is].EqualTo(New Object(,) {{"a", "b", Nothing}, {"c", "d", "e"}}))
    End Sub

    ''' <summary>
    ''' Multiplying by 3 turns 10 into 30 and leaves 字 alone. The factor 3 sits in A1 of the add-in
    ''' workbook's tmp sheet, and one Undo gives back 10.
    ''' </summary>
    <Test>
    Public Sub SelectionIsAddedToThroughTheAddInsTmpCell()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{10}, {"字"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.统一加减乘除)("统一加减乘除")
        f.Multiply_Rad.Checked = True
        f.Num_Nud.Value = 3
        Press(f.Button1)
        Assert.That(Column("A1:A2"), [Is].EqualTo(New Object() {30.0, "字"}))
        Assert.That(App.Workbooks("Excel工具.xla").Sheets("tmp").Range("A1").Value, [Is].EqualTo(3.0))
        App.Undo()
        Assert.That(App.Range("A1").Value, [Is].EqualTo(10.0))
    End Sub

    ''' <summary>
    ''' Load takes the bounds 1 and 7 from the selection. After picking A1:B4, the end rises to the
    ''' 9 of B2, and the blank B3:B4 cause no error. Numbers 1 to 9 without 1, 2, 4, 7 and 9 leave
    ''' 3, 5, 6 and 8, listed from A2 of 检查结果.
    ''' </summary>
    <Test>
    Public Sub MissingNumbersOfARunAreListed()
        Harness.NewBook()
        App.Range("A1:A4").Value = New Object(,) {{1}, {2}, {4}, {7}}
        App.Range("A1:A4").Select()
        Dim f = Open(Of Global.Excel工具.列出缺失的数)("列出缺失的数")
        Assert.That(f.StartN_Nud.Value, [Is].EqualTo(1))
        Assert.That(f.EndN_Nud.Value, [Is].EqualTo(7))
        App.Range("B1:B2").Value = New Object(,) {{2}, {9}}
        Press(f.GetRange_Btn, "text:A1:B4")
        Assert.That(f.EndN_Nud.Value, [Is].EqualTo(9), "a range picked later fills what Load filled")
        Press(f.Button1)
        Assert.That(App.ActiveSheet.Name, [Is].EqualTo("检查结果"))
        Assert.That(Column("A2:A5"), [Is].EqualTo(New Object() {3.0, 5.0, 6.0, 8.0}))
    End Sub

    ''' <summary>
    ''' SpeedRow_Nud 1 skips one row between picks, so rows 1, 3 and 5 are selected, each limited to
    ''' the columns of A1:B6.
    ''' </summary>
    <Test>
    Public Sub EveryNthRowIsSelected()
        Harness.NewBook()
        App.Range("A1:B6").Value = 1
        Dim f = Open(Of Global.Excel工具.选取间隔行或列)("选取间隔行或列")
        f.StartRow_Nud.Value = 1
        f.EndRow_Nud.Value = 6
        f.SpeedRow_Nud.Value = 1
        f.Rng_Chk.Checked = True
        f.RngDress_Text.Text = "A1:B6"
        Press(f.RowSelect_Btn)
        Assert.That(App.Selection.Address, [Is].EqualTo("$A$1:$B$1,$A$3:$B$3,$A$5:$B$5"))
    End Sub

    ''' <summary>
    ''' 上涨 fills characters 3 and 4 of 价格上涨, since Characters takes a 1-based start and a length.
    ''' Only those two turn bold and red.
    ''' </summary>
    <Test>
    Public Sub KeywordsInsideCellsAreHighlighted()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"价格上涨"}, {"平稳"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.高亮显示关键字)("高亮显示关键字")
        f.Words_Com.Text = "上涨"
        f.Bold_Chk.Checked = True
        f.Red_Rad.Checked = True
        Press(f.Button1)
        Assert.That(Harness.Toasts(), Has.Some.Contains("共找到1条记录"))
        Assert.That(App.Range("A1").Characters(3, 2).Font.Bold, [Is].True)
        Assert.That(App.Range("A1").Characters(1, 2).Font.Bold, [Is].False)
        Assert.That(App.Range("A1").Characters(3, 2).Font.Color, [Is].EqualTo(255))
    End Sub

    ''' <summary>
    ''' The sheets differ only in B2, 4 against 5. B2 of the first sheet turns red, and the result
    ''' sheet, active afterward, counts three equal cells in A6. Row 8 lists the difference as text
    ''' with both addresses.
    ''' </summary>
    <Test>
    Public Sub TwoSheetsAreComparedCellByCell()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Range("A1:B2").Value = New Object(,) {{1, 2}, {3, 4}}
        Dim other As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        other.Range("A1:B2").Value = New Object(,) {{1, 2}, {3, 5}}
        book.Sheets(1).Activate()
        App.Range("A1:B2").Select()
        Dim f = Open(Of Global.Excel工具.工作表对比)("工作表对比")
        f.Book1_Com.Text = book.Name
        f.Book2_Com.Text = book.Name
        f.Sheet1_Com.Text = "Sheet1"
        f.Sheet2_Com.Text = other.Name
        f.Dif_Chk.Checked = True
        f.Result_Chk.Checked = True
        Press(f.Button1)
        Assert.That(CInt(book.Sheets(1).Range("B2").Interior.Color), [Is].EqualTo(255), "the different cell is marked red")
        Assert.That(App.ActiveSheet.Range("A6").Value, [Is].EqualTo("相同项：3"))
        Assert.That(App.ActiveSheet.Range("F8:I8").Value, [Is].EqualTo(New Object(,) {{"4", "$B$2", "5", "$B$2"}}))
    End Sub

    ''' <summary>
    ''' The shape starts at top 10, and two copies 30 points apart give 3 shapes, the last at 10 + 2
    ''' × 30 = 70, so each copy steps from the one before it. With only a cell selected, the button
    ''' answers with a toast.
    ''' </summary>
    <Test>
    Public Sub ASelectedShapeIsCopiedInSteps()
        Harness.NewBook()
        Dim shp As Object = Sheet().Shapes.AddShape(1, 10, 10, 40, 20)
        shp.Select()
        Dim f = Open(Of Global.Excel工具.批量复制图形)("批量复制图形")
        f.Down_Nud.Value = 30
        f.Right_Nud.Value = 0
        f.CopyCount_Nud.Value = 2
        Press(f.Button1)
        Assert.That(Sheet().Shapes.Count, [Is].EqualTo(3))
        Assert.That(Sheet().Shapes(3).Top, [Is].EqualTo(70.0))
        App.Range("A1").Select()
        Press(f.Button1)
        Assert.That(Harness.Toasts(), Has.Some.Contains("请先选定一个图形"))
    End Sub

    ''' <summary>
    ''' The path arrives through the answer queued before the double-click on Path_Text. Row 4 holds
    ''' 甲.txt: its linked path in A, the folder name in B, the file name in C and 3, the byte count
    ''' of 123, in E. Row 5 is sub\丙.txt; 乙.csv gives no row.
    ''' </summary>
    <Test>
    Public Sub FileNamesOfAFolderAreListed()
        Dim dir As String = IO.Path.Combine(Harness.Temp, "文件列表")
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "甲.txt"), "123")
        IO.File.WriteAllText(IO.Path.Combine(dir, "乙.csv"), "1")
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "sub"))
        IO.File.WriteAllText(IO.Path.Combine(dir, "sub", "丙.txt"), "1")
        Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.获取文件名称列表)("获取文件名称列表")
        Harness.Answer("text:" & dir)
        Raise(f.Path_Text, "DoubleClick", EventArgs.Empty)
        f.Suffix_Com.Text = "*.txt"
        f.IsSub_Chk.Checked = True
        f.Link_Chk.Checked = True
        Press(f.Button1)
        Assert.That(App.Range("B4:C4").Value, [Is].EqualTo(New Object(,) {{"文件列表", "甲.txt"}}), "the parent folder's name")
        Assert.That({App.Range("A4").Text, App.Range("A4").Value}, [Is].All.EndWith("甲.txt"), "a linked path keeps its text")
        Assert.That(App.Range("E4").Value, [Is].EqualTo(3.0))
        Assert.That(App.Range("A5").Value, [Is].EqualTo(App.Range("A4").Value.Replace("甲.txt", "sub\丙.txt")), "a subfolder's file, written with \")
        Assert.That(App.Range("C6").Value, [Is].Null, "only the chosen type")
    End Sub

    ''' <summary>
    ''' 双线表头 writes both titles into A1 and draws two lines, the first starting at A1's left edge,
    ''' 0.
    ''' </summary>
    <Test>
    Public Sub DiagonalHeaderWritesBothTitlesAndDrawsTheLine()
        Harness.NewBook()
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.插入斜线表头)("插入斜线表头")
        f.TitleStyle_Com.Text = "双线表头"
        f.RowTitle_Text.Text = "科目"
        f.ColumnTitle_Text.Text = "姓名"
        f.Title3_Text.Text = "序"
        Press(f.Button1)
        Assert.That(CStr(App.Range("A1").Value), Does.Contain("科目").And.Contain("姓名"))
        Assert.That(Sheet().Shapes.Count, [Is].EqualTo(2), "two lines from the top-left corner")
        Assert.That(Sheet().Shapes(1).Left, [Is].EqualTo(0.0))
    End Sub

    ''' <summary>
    ''' The same dialog stays open for both runs. StringPos index 1 appends # at the end, and
    ''' deleting 数字 then strips the digits but keeps #.
    ''' </summary>
    <Test>
    Public Sub TextIsAddedAndRemovedByType()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"ab12"}, {"cd3"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.智能文本处理)("智能文本处理")
        f.RunType_Com.Text = "添加文本"
        f.TextType_Com.Text = "#"
        f.StringPos_Com.SelectedIndex = 1
        f.Blank_Chk.Checked = True
        Press(f.Button1)
        Assert.That(Column("A1:A2"), [Is].EqualTo(New Object() {"ab12#", "cd3#"}))
        f.RunType_Com.Text = "删除指定类型文本"
        f.TextType_Com.Text = "数字"
        Press(f.Button1)
        Assert.That(Column("A1:A2"), [Is].EqualTo(New Object() {"ab#", "cd#"}))
    End Sub

    ''' <summary>
    ''' Only the ticked workbook's window is hidden; the second workbook stays visible.
    ''' </summary>
    <Test>
    Public Sub TickedWorkbooksAreHidden()
        Dim first As Excel.Workbook = Harness.NewBook()
        Dim second As Excel.Workbook = App.Workbooks.Add()
        Dim f = Open(Of Global.Excel工具.显示隐藏工作薄)("显示隐藏工作薄")
        f.L1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = first.Name).Checked = True
        Press(f.Button1)
        Assert.That(first.Windows(1).Visible, [Is].False)
        Assert.That(second.Windows(1).Visible, [Is].True)
    End Sub

    ''' <summary>
    ''' Items whose third column reads 255 are the red fill. Ticking them keeps rows 2 and 4 and
    ''' hides the unfilled row 3.
    ''' </summary>
    <Test>
    Public Sub RowsOfTickedFillColoursStayVisible()
        Harness.NewBook()
        App.Range("A1:A4").Value = New Object(,) {{"名"}, {"红"}, {"白"}, {"红"}}
        App.Range("A2,A4").Interior.Color = 255
        App.Range("A2").Select()
        Dim f = Open(Of Global.Excel工具.颜色筛选)("颜色筛选")
        Dim red = f.L1.Items.Cast(Of ListViewItem)().Where(Function(i) i.SubItems.Count > 2 AndAlso i.SubItems(2).Text = "255").ToList()
        Assert.That(red.Count, [Is].GreaterThan(0), "the column's colours are listed")
        red.ForEach(Sub(i) i.Checked = True)
        Press(f.Button1)
        Assert.That(Enumerable.Range(2, 3).Select(Function(r) CBool(Sheet().Rows(r).Hidden)), [Is].EqualTo({False, True, False}))
    End Sub

    ''' <summary>
    ''' The file is picked through the queued file answer. Each named sheet gets its own sheet in
    ''' the new workbook, every row there, the header included, starts with the file name, and 二月's
    ''' block is two data rows tall.
    ''' </summary>
    <Test>
    Public Sub SameNamedSheetsOfChosenFilesAreMergedSheetBySheet()
        Dim path As String = IO.Path.Combine(Harness.Temp, "分公司.xlsx")
        Dim src As Excel.Workbook = App.Workbooks.Add()
        src.Sheets(1).Name = "一月"
        src.Sheets(1).Range("A1:B2").Value = New Object(,) {{"名", "额"}, {"甲", 5}}
        src.Sheets.Add(After:=src.Sheets(1)).Name = "二月"
        src.Sheets("二月").Range("A1:B3").Value = New Object(,) {{"名", "额"}, {"乙", 7}, {"丙", 8}}
        src.Sheets("一月").Activate()
        src.SaveAs(path)
        src.Close()
        Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.多表格分别合并)("多表格分别合并")
        f.TextBox1.Text = "一月|二月"
        Press(f.Button1, "file:" & path)
        Dim merged As Excel.Workbook = App.ActiveWorkbook
        Assert.That(merged.Sheets("一月").Range("A1:C2").Value, [Is].EqualTo(New Object(,) {{"分公司.xlsx", "名", "额"}, {"分公司.xlsx", "甲", 5.0}}))
        Assert.That(merged.Sheets("二月").Range("C2:C3").Value, [Is].EqualTo(New Object(,) {{7.0}, {8.0}}), "a sheet's block is as tall as that sheet")
    End Sub

    ''' <summary>
    ''' The L1 rows send 姓名 to B2 and 部门 to B3 of each copy of 模板. Column 0 names the copies, so
    ''' data rows 2 and 3 make sheets 张 and 李, each keeping the label in A2.
    ''' </summary>
    <Test>
    Public Sub ATemplateSheetIsFilledOncePerDataRow()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim template As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        template.Name = "模板"
        template.Range("A2").Value = "姓名："
        book.Sheets(1).Activate()
        App.Range("A1:B3").Value = New Object(,) {{"姓名", "部门"}, {"张", "一部"}, {"李", "二部"}}
        Dim f = Open(Of Global.Excel工具.根据模板批量生成表格)("根据模板批量生成表格")
        f.BookList_Com.Text = book.Name
        f.SheetList_Com.Text = "模板"
        f.L1.Items(0).SubItems(2).Text = "B2"
        f.L1.Items(1).SubItems(2).Text = "B3"
        f.Column_Com.SelectedIndex = 0
        f.StartR_Nud.Value = 2
        f.EndR_Nud.Value = 3
        Press(f.Button2)
        Dim made As Excel.Workbook = App.ActiveWorkbook
        Assert.That(made.Sheets.Cast(Of Excel.Worksheet)().Select(Function(w) w.Name), [Is].EqualTo({"张", "李"}))
        Assert.That(made.Sheets("李").Range("A2:B3").Value, [Is].EqualTo(New Object(,) {{"姓名：", "李"}, {Nothing, "二部"}}))
    End Sub

    ''' <summary>
    ''' StartCom 2 and EndCom 2 take each sheet from row 2 to its second-last row: 一 gives 甲, 二
    ''' gives 乙 and 丙, and 三, with only two rows, gives nothing, so every 合计 is left out. The rows
    ''' are labelled book|sheet under 原表名称. Tab 3 then lists the file picked by the answer, followed
    ''' by its sheets.
    ''' </summary>
    <Test>
    Public Sub TickedSheetsAreStackedIntoANewWorkbook()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "一"
        book.Sheets(1).Range("A1:B3").Value = New Object(,) {{"名", "额"}, {"甲", 1}, {"合计", 1}}
        Dim second As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        second.Name = "二"
        second.Range("A1:B4").Value = New Object(,) {{"名", "额"}, {"乙", 2}, {"丙", 3}, {"合计", 5}}
        Dim third As Excel.Worksheet = book.Sheets.Add(After:=second)
        third.Name = "三"
        third.Range("A1:B2").Value = New Object(,) {{"名", "额"}, {"合计", 0}}
        Dim f = Open(Of Global.Excel工具.表格合并)("表格合并")
        f.ShtRaButton.Checked = True
        For Each item As ListViewItem In f.L1.Items
            item.Checked = item.Text.Trim() = "一" OrElse item.Text.Trim() = "二" OrElse item.Text.Trim() = "三"
        Next
        f.StartCom.Text = "2"
        f.EndCom.Text = "2"
        Press(f.Button1)
        Dim made As Excel.Worksheet = App.ActiveWorkbook.Sheets(1)
        Assert.That(made.Range("A1:C5").Value, [Is].EqualTo(New Object(,) {{"原表名称", "名", "额"}, {book.Name & "|一", "甲", 1.0}, {book.Name & "|二", "乙", 2.0}, {book.Name & "|二", "丙", 3.0}, {Nothing, Nothing, Nothing}}), "each block labelled on its rows, 至倒数 2 leaves out 合计, and all of 三")
        Dim path As String = IO.Path.Combine(Harness.Temp, "合并来源.xlsx")
        book.SaveAs(path)
        book.Close()
        f = Open(Of Global.Excel工具.表格合并)("表格合并")
        Harness.Answer("file:" & path)
        f.TabControl1.SelectedIndex = 3
        Application.DoEvents()
        Assert.That(f.L1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()), [Is].EqualTo({"合并来源.xlsx", "一", "二", "三"}), "the browse tab lists the picked file's sheets")
    End Sub

    ''' <summary>
    ''' The new workbook has its own Sheet1, so the copied Sheet1 becomes Sheet1-1 and keeps its 甲,
    ''' while 乙 follows unchanged.
    ''' </summary>
    <Test>
    Public Sub TickedSheetsAreCopiedIntoANewWorkbook()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Range("A1").Value = "甲"
        Dim second As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        second.Name = "乙"
        Dim f = Open(Of Global.Excel工具.表格合并)("表格合并")
        f.BookRaButton.Checked = True
        f.RadioButton3.Checked = True
        For Each item As ListViewItem In f.L1.Items
            item.Checked = item.Text.Trim() = "Sheet1" OrElse item.Text.Trim() = "乙"
        Next
        Press(f.Button1)
        Dim made As Excel.Workbook = App.ActiveWorkbook
        Assert.That(made.Sheets.Cast(Of Excel.Worksheet)().Select(Function(w) w.Name), [Is].EqualTo({"Sheet1", "Sheet1-1", "乙"}), "a sheet named as the new workbook's own keeps a suffix")
        Assert.That(made.Sheets("Sheet1-1").Range("A1").Value, [Is].EqualTo("甲"))
    End Sub
End Class
