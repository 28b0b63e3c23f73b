Imports Microsoft.Office.Interop
Imports NUnit.Framework
Imports M = Excel工具.M_Main

''' <summary>The second half of the dialog tools, each opened through the program on a sheet filled here.</summary>
<TestFixture>
Public Class DialogTests2
    ''' <summary>
    ''' Every test drives Excel through this one application object, so workbooks, the active sheet
    ''' and the selection carry over from one call to the next within a test.
    ''' </summary>
    Private Shared Function App() As Excel.Application
        Return Harness.App
    End Function

    ''' <summary>
    ''' Opens the dialog by its tool name and returns it as its form type, so a test can set the
    ''' form's own controls before pressing a button; the work is handed to DialogTests.Open.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(ByVal tool As String) As T
        Return DialogTests.Open(Of T)(tool)
    End Function

    ''' <summary>
    ''' Any answers given are passed on to DialogTests.Press together with the button, as the
    ''' replies for the prompts that button raises, such as "OK", "No" or a "file:" path.
    ''' </summary>
    Private Shared Sub Press(ByVal b As Button, ByVal ParamArray answers() As String)
        DialogTests.Press(b, answers)
    End Sub

    <Test>
    Public Sub TickedHiddenSheetsAreShown()
        ' Adding a sheet makes it the active one, so sheet 1 is activated again before the dialog
        ' opens; 0 is Excel's hidden state and -1 its visible state.
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim hidden As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        hidden.Name = "隐藏"
        hidden.Visible = 0
        book.Sheets(1).Activate()
        Dim f = Open(Of Global.Excel工具.显示隐藏工作表)("显示隐藏工作表")
        ' Only the hidden sheet's item is ticked, so the assertion shows that a ticked entry is
        ' turned visible by Button1.
        f.L1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "隐藏").Checked = True
        Press(f.Button1)
        Assert.That(hidden.Visible, [Is].EqualTo(-1))
    End Sub

    <Test>
    Public Sub TicksGoIntoTheSelectionWithAList()
        Harness.NewBook()
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.批量插入勾和叉)("批量插入勾和叉")
        ' With both options set, one press both writes the tick mark and adds a list validation;
        ' the checks read the value from A2 and the list from A1.
        f.hook_Rad.Checked = True
        f.DropDownList_Chk.Checked = True
        Press(f.Button1)
        Assert.That(App.Range("A2").Value, [Is].EqualTo("√"))
        Assert.That(App.Range("A1").Validation.Formula1, Does.Contain("√,×"))
    End Sub

    <Test>
    Public Sub FormulaReferencesBecomeAbsolute()
        Harness.NewBook()
        App.Range("A1:B1").Value = New Object() {1, "=A1*2"}
        App.Range("A1:B1").Select()
        Dim f = Open(Of Global.Excel工具.公式批量转换相对绝对引用)("公式批量转换相对绝对引用")
        ' Index 0 turns A1 into $A$1. The second double-click, at index 3, starts from that
        ' already absolute reference and gives A$1, so each conversion rewrites the reference's
        ' current form rather than adding dollar signs.
        f.L1.SelectedIndex = 0
        DialogTests.Raise(f.L1, "DoubleClick", EventArgs.Empty)
        Assert.That(App.Range("B1").Formula, [Is].EqualTo("=$A$1*2"))
        f.L1.SelectedIndex = 3
        DialogTests.Raise(f.L1, "DoubleClick", EventArgs.Empty)
        Assert.That(App.Range("B1").Formula, [Is].EqualTo("=A$1*2"))
    End Sub

    <Test>
    Public Sub RowHeightAndColumnWidthFollowTheBoxes()
        Harness.NewBook()
        App.Range("B2").Select()
        Dim f = Open(Of Global.Excel工具.精确调整行高列宽)("精确调整行高列宽")
        ' No button is pressed: setting the two boxes alone changes B2's row height to 30 and its
        ' column width to 20.
        f.RowHeight_Nud.Value = 30
        f.ColumnWidth_Nud.Value = 20
        Assert.That(App.Range("B2").RowHeight, [Is].EqualTo(30.0))
        Assert.That(App.Range("B2").ColumnWidth, [Is].EqualTo(20.0))
    End Sub

    <Test>
    Public Sub CrossTableBecomesAList()
        Harness.NewBook()
        App.Range("A1:C3").Value = New Object(,) {{"名", "一月", "二月"}, {"甲", 1, 2}, {"乙", 3, 4}}
        Dim f = Open(Of Global.Excel工具.二维表转一维表)("二维表转一维表")
        ' One header row and one key column turn the 2×2 body into 4 rows of name, month and
        ' value; Excel hands numbers back as Double, hence 1.0 rather than 1.
        f.TitleRow_Nud.Value = 1
        f.Column_Nud.Value = 1
        Press(f.Button1)
        Assert.That(App.ActiveSheet.Range("A2:C5").Value, [Is].EqualTo(New Object(,) {{"甲", "一月", 1.0}, {"甲", "二月", 2.0}, {"乙", "一月", 3.0}, {"乙", "二月", 4.0}}))
    End Sub

    <Test>
    Public Sub SheetsAreAddedFromTheList()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.批量新建工作表)("批量新建工作表")
        ' With BookAdd_chk cleared, the new sheets are checked in this same book. "Sheet1" exists
        ' already, so only 一月 and 二月 are added, after it and in list order.
        f.BookAdd_chk.Checked = False
        f.L1.Items.Clear()
        f.L1.Items.AddRange(New Object() {"一月", "二月", "Sheet1"})
        Press(f.Button1)
        Assert.That(book.Sheets.Cast(Of Excel.Worksheet)().Select(Function(s) s.Name), [Is].EqualTo({"Sheet1", "一月", "二月"}), "a name already there is skipped")
    End Sub

    <Test>
    Public Sub TextToolsExtractPhoneNumbersAndConvertChinese()
        Harness.NewBook()
        ' A1 holds an 11-digit mobile number inside other text, and A2 a simplified phrase used
        ' for both directions of the conversion.
        App.Range("A1:A2").Value = New Object(,) {{"电话:13812345678。"}, {"简体中文"}}
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.多功能文本处理)("多功能文本处理")
        DialogTests.DoubleClickItem(f.L1, "提取手机号码")
        ' The extracted digits are written back as text and come back from Excel as the number
        ' 13812345678.0.
        Assert.That(App.Range("A1").Value, [Is].EqualTo(13812345678.0), "a number, as Excel makes of numeric text")
        App.Range("A2").Select()
        ' A fresh dialog is opened for each action, and the last two actions run on A2 in turn, so
        ' the round trip has to end on the original simplified text.
        f = Open(Of Global.Excel工具.多功能文本处理)("多功能文本处理")
        DialogTests.DoubleClickItem(f.L1, "简体转繁体")
        Assert.That(App.Range("A2").Value, [Is].EqualTo("簡體中文"))
        f = Open(Of Global.Excel工具.多功能文本处理)("多功能文本处理")
        DialogTests.DoubleClickItem(f.L1, "繁体转简体")
        Assert.That(App.Range("A2").Value, [Is].EqualTo("简体中文"))
    End Sub

    <Test>
    Public Sub PageBreaksEveryNRows()
        Harness.NewBook()
        For r As Integer = 1 To 25
            App.Range("A" & r).Value = r
        Next
        Dim f = Open(Of Global.Excel工具.批量插入分页符)("批量插入分页符")
        ' Every 10 rows from row 1 over 25 filled rows gives breaks above rows 11 and 21; a third
        ' would fall at row 31, past the data, so the count is exactly 2.
        f.Row_Nud.Value = 10
        f.StartR_Nud.Value = 1
        Press(f.insert1_Btn)
        Dim breaks As Object = App.ActiveSheet.HPageBreaks
        Assert.That(breaks.Count, [Is].EqualTo(2))
        Assert.That(breaks(1).Location.Row, [Is].EqualTo(11))
        Assert.That(breaks(2).Location.Row, [Is].EqualTo(21))
    End Sub

    <Test>
    Public Sub RegexReplacesInTheSelection()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"a1b22"}, {"c333"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.正则表达式查找替换)("正则表达式查找替换")
        ' \d+ matches a whole run of digits, so "a1b22" becomes "a#b#" and "c333" becomes "c#":
        ' one # for each run, not one for each digit.
        f.FindStr_Com.Text = "\d+"
        f.ReplaceStr_Com.Text = "#"
        Press(f.Button4)
        Assert.That(DialogTests.Column("A1:A2"), [Is].EqualTo({"a#b#", "c#"}))
    End Sub

    <Test>
    Public Sub CellsMeetingATextConditionAreSelected()
        Harness.NewBook()
        App.Range("A1:A4").Value = New Object(,) {{"苹果"}, {"香蕉"}, {"青苹果"}, {"梨"}}
        App.Range("A1:A4").Select()
        Dim f = Open(Of Global.Excel工具.按条件选取单元格)("按条件选取单元格")
        f.Select_Rb.Checked = True
        ' "包含" means contains: 苹果 and 青苹果 match, 香蕉 and 梨 do not, so the new selection is the
        ' two-area union $A$1,$A$3.
        f.TextCondition_Com.Text = "包含"
        f.Text_Text.Text = "苹果"
        Press(f.TextSelect_Btn)
        Assert.That(App.Selection.Address, [Is].EqualTo("$A$1,$A$3"))
    End Sub

    <Test>
    Public Sub AFormatFromTheListIsApplied()
        Harness.NewBook()
        App.Range("A1").Value = 1234.5
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.快速设置单元格格式)("快速设置单元格格式")
        f.Category_Com.Text = "数字"
        ' The list entry is picked by its fourth column, the format code, and then made the only
        ' selected item before the double-click applies it.
        Dim item = f.List1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "#,##0.00")
        f.List1.SelectedItems.Clear()
        item.Selected = True
        DialogTests.Raise(f.List1, "DoubleClick", EventArgs.Empty)
        ' Text is what the cell displays, so 1234.5 under #,##0.00 reads 1,234.50.
        Assert.That(App.Range("A1").Text, [Is].EqualTo("1,234.50"))
    End Sub

    <Test>
    Public Sub DuplicatesAreMarked()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{"甲"}, {"乙"}, {"甲"}}
        App.Range("A1:A3").Select()
        ' The rule is applied twice over the same cells; the dialog must close both times, so
        ' putting a second rule over an existing one is expected to go through.
        For Each again As Boolean In {False, True}
            Dim v = Open(Of Global.Excel工具.限制或标记重复单元格)("限制或标记重复单元格")
            v.NotDif_Rad.Checked = True
            Press(v.Button1, "OK")
            Assert.That(v.IsDisposed, [Is].True, "applied, again: " & again)
        Next
        ' A3's rule still points at A1 with the fixed range $A$1:$A$3, and a value passes only
        ' when it occurs exactly once.
        Assert.That(App.Range("A3").Validation.Formula1, [Is].EqualTo("=COUNTIF($A$1:$A$3,A1)=1"))
        Dim f = Open(Of Global.Excel工具.限制或标记重复单元格)("限制或标记重复单元格")
        f.MarkColor_Rad.Checked = True
        Press(f.Button1)
        ' Marking by colour adds one conditional format whose DupeUnique is 1, the duplicate
        ' setting; Button2 must then remove both the format and the validation.
        Assert.That(App.Range("A1:A3").FormatConditions.Count, [Is].EqualTo(1))
        Assert.That(App.Range("A1").FormatConditions(1).DupeUnique, [Is].EqualTo(1))
        Press(f.Button2)
        Assert.That(App.Range("A1:A3").FormatConditions.Count, [Is].EqualTo(0), "clearing removes the watch")
        Assert.That(App.Range("A3").Validation.Formula1, [Is].EqualTo("="), "and the validation")
    End Sub

    <Test>
    Public Sub SelectionStatisticsAreListed()
        Harness.NewBook()
        ' The text cell is left out of the numbers, so the sum is 1+2=3; the assertion only needs
        ' some listed row whose joined columns contain "3".
        App.Range("A1:A3").Value = New Object(,) {{1}, {2}, {"ab中"}}
        App.Range("A1:A3").Select()
        Dim f = Open(Of Global.Excel工具.多功能数据统计)("多功能数据统计")
        Dim texts = f.L1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))).ToList()
        Assert.That(texts, Has.Some.Contains("3"), "the sum")
    End Sub

    <Test>
    Public Sub ACheckBoxGoesIntoEverySelectedCell()
        Harness.NewBook()
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.批量插入复选框)("批量插入复选框")
        f.Check_Rab.Checked = True
        ' The text is split on "|", one caption for each selected cell, so A1 gets 同意 and A2 gets
        ' 反对; the shapes are read in their sheet order.
        f.Text_Text.Text = "同意|反对"
        f.Select_Chk.Checked = True
        Press(f.Button1)
        Dim boxes = CType(App.ActiveSheet.Shapes, IEnumerable).Cast(Of Object)().ToList()
        Assert.That(boxes.Count, [Is].EqualTo(2))
        Assert.That(boxes(1).Characters.Text, [Is].EqualTo("反对"))
        Assert.That(boxes(1).TopLeftCell.Address, [Is].EqualTo("$A$2"))
        ' The first box's value must read as ticked after the press.
        Assert.That(CBool(boxes(0).Value), [Is].True)
    End Sub

    <Test>
    Public Sub WorkbooksOfAFolderAreConvertedIntoItsSubfolder()
        Dim dir As String = IO.Path.Combine(Harness.Temp, "转换")
        ' Each workbook is saved with format code 56, Excel's 97-2003 .xls format, one in the
        ' folder and one in its subfolder 子, so there is something to convert at both levels.
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "子"))
        For Each name As String In {"旧表.xls", IO.Path.Combine("子", "子表.xls")}
            Dim b As Excel.Workbook = App.Workbooks.Add()
            b.Sheets(1).Range("A1").Value = "旧"
            b.SaveAs(IO.Path.Combine(dir, name), 56)
            b.Close()
        Next
        Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.批量转换表格格式)("批量转换表格格式")
        ' The folder answer is set up before the text box's double-click, which asks for the
        ' folder.
        Harness.Answer("text:" & dir)
        DialogTests.Raise(f.FolderPath_Text, "DoubleClick", EventArgs.Empty)
        f.xlsToxlsx_Rab.Checked = True
        f.Sub_Chk.Checked = True
        Press(f.Button1, "No")
        ' Output goes to a 转换后 folder inside the source folder, with the subfolder tree rebuilt
        ' under it, and the converted copy keeps the cell content 旧.
        Dim converted As String = IO.Path.Combine(dir, "转换后", "旧表.xlsx")
        Assert.That(IO.File.Exists(converted), converted)
        Assert.That(IO.File.Exists(IO.Path.Combine(dir, "转换后", "子", "子表.xlsx")), "a subfolder's file keeps its subfolder")
        Assert.That(App.Workbooks.Open(converted).Sheets(1).Range("A1").Value, [Is].EqualTo("旧"))
        App.Workbooks("旧表.xlsx").Close()
        IO.File.Delete(converted)
        ' A directory now sits where the .xlsx file would be saved, so the second run's save must
        ' fail; the test then checks that alerts are on again and that no opened workbook is left
        ' behind.
        IO.Directory.CreateDirectory(converted)
        Dim count As Integer = App.Workbooks.Count
        f = Open(Of Global.Excel工具.批量转换表格格式)("批量转换表格格式")
        f.FolderPath_Text.Text = dir
        Assert.Catch(Sub() Press(f.Button1))
        Assert.That(App.DisplayAlerts AndAlso App.Workbooks.Count = count, "a failed save turns alerts back on and closes its workbook")
    End Sub

    <Test>
    Public Sub PivotSummaryIsComputedOnANewSheet()
        Harness.NewBook()
        App.Range("A1:B4").Value = New Object(,) {{"类", "额"}, {"甲", 1}, {"乙", 2}, {"甲", 3}}
        Dim f = Open(Of Global.Excel工具.数据快速分类汇总)("数据快速分类汇总")
        ' Index 0 of each list is taken as the grouping column and index 1 of the summary list as
        ' the way to total 额: 甲 gives 1+3=4, 乙 gives 2, and the grand total is 6.
        f.condition_Com.SelectedIndex = 0
        Press(f.AddtoL1_Btn)
        f.Summary_Com.SelectedIndex = 1
        Press(f.AddtoL2_Btn)
        Press(f.Start_Btn)
        Dim sheet As Excel.Worksheet = App.ActiveSheet
        Assert.That(sheet.Range("A3").Value, [Is].EqualTo("类"))
        ' The header lands in A3 on the new sheet, and either order of the two groups is accepted.
        Assert.That(sheet.Range("A4:B6").Value, [Is].EqualTo(New Object(,) {{"乙", 2.0}, {"甲", 4.0}, {"总计", 6.0}}).Or.EqualTo(New Object(,) {{"甲", 4.0}, {"乙", 2.0}, {"总计", 6.0}}))
    End Sub

    <Test>
    Public Sub SameCellsOfTickedSheetsAreSummed()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "一"
        book.Sheets(1).Range("B2").Value = 5
        Dim second As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        second.Name = "二"
        second.Range("B2").Value = 7
        book.Sheets.Add(After:=second).Name = "三"
        book.Sheets(1).Activate()
        App.Range("B2").Select()
        Dim f = Open(Of Global.Excel工具.计算多表格相同单元格)("计算多表格相同单元格")
        ' All three sheets are ticked. Sheet 三's B2 is empty, so the sum is 5+7=12.
        For i As Integer = 0 To f.L1.Items.Count - 1
            f.L1.SetItemChecked(i, True)
        Next
        ' Clearing and then setting Sum_Rad again makes sure its change event runs even if the sum
        ' option was already chosen.
        f.Sum_Rad.Checked = False
        f.Sum_Rad.Checked = True
        f.Range_Text.Text = "B2"
        Press(f.Button1)
        Dim result As Excel.Worksheet = App.ActiveSheet
        Assert.That(result.Name, Does.StartWith("求和"))
        ' A title row is inserted above the data, so the value of B2 ends up in B3 of the new
        ' sheet, whose name starts with 求和.
        Assert.That(result.Range("B3").Value, [Is].EqualTo(12.0), "under the inserted title row")
        book.Sheets(1).Activate()
        f = Open(Of Global.Excel工具.计算多表格相同单元格)("计算多表格相同单元格")
        For i As Integer = 0 To 2
            f.L1.SetItemChecked(i, True)
        Next
        f.Min_Rad.Checked = True
        f.Range_Text.Text = "B2"
        Press(f.Button1)
        ' The minimum is 5 and not 0, which shows the blank B2 on 三 is skipped rather than counted
        ' as zero.
        Assert.That(App.ActiveSheet.Range("B3").Value, [Is].EqualTo(5.0), "a sheet where the cell is blank takes no part")
    End Sub

    <Test>
    Public Sub RowsOfAGroupAreJoinedIntoOne()
        Harness.NewBook()
        App.Range("A1:B4").Value = New Object(,) {{"组", "人"}, {"一", "张"}, {"二", "王"}, {"一", "李"}}
        App.Range("B1").Select()
        Dim f = Open(Of Global.Excel工具.相同单元格分类合并)("相同单元格分类合并")
        ' The default column comes from the active cell, B1.
        Assert.That(f.MergColumn_Com.Text, [Is].EqualTo("【B】人"), "the active cell's column is chosen")
        f.Group_Chklist.SetItemChecked(0, True)
        f.MergColumn_Com.SelectedIndex = 1
        ' Rows with the same 组 value are merged: 一 joins 张 and 李 with 、, and 二 keeps 王 on its own.
        f.JoinText_Com.Text = "、"
        Press(f.Button1)
        Dim rows = Harness.Rows(App.ActiveSheet.UsedRange.Value, "|")
        Assert.That(rows, Has.Some.Contains("一").And.Some.Contains("张、李"))
        Assert.That(rows, Has.Some.Contains("王"))
    End Sub

    <Test>
    Public Sub EachMergedGroupGetsItsSum()
        Harness.NewBook()
        ' A2:A3 is merged as group 一, over the amounts 1 and 2; row 4 is group 二 with 5.
        App.Range("A1:C4").Value = New Object(,) {{"组", "额", "合计"}, {"一", 1, Nothing}, {Nothing, 2, Nothing}, {"二", 5, Nothing}}
        App.Range("A2:A3").Merge()
        Dim f = Open(Of Global.Excel工具.合并单元格分类统计)("合并单元格分类统计")
        f.TabControl1.SelectedIndex = 0
        f.MergColumn_Com.SelectedIndex = 0
        f.CountColumn_Com.SelectedIndex = 1
        f.ResultColumn_Com.SelectedIndex = 2
        Press(f.Button1)
        ' Each group's total goes into the first row of its merged area in column C: 1+2=3 in C2
        ' and 5 in C4.
        Assert.That(App.Range("C2").Value, [Is].EqualTo(3.0))
        Assert.That(App.Range("C4").Value, [Is].EqualTo(5.0))
    End Sub

    <Test>
    Public Sub TwoColumnsAreComparedIntoSameAndMissingLists()
        Dim book As Excel.Workbook = Harness.NewBook()
        ' The header cells are compared as data too. Column A holds 甲, a, b, x and column B holds
        ' 乙, b, c; the blank B4 is dropped and is not a value.
        App.Range("A1:B4").Value = New Object(,) {{"甲", "乙"}, {"a", "b"}, {"b", "c"}, {"x", Nothing}}
        Dim f = Open(Of Global.Excel工具.列与列之间数据对比)("列与列之间数据对比")
        f.Book1_Com.Text = book.Name
        f.Book2_Com.Text = book.Name
        f.Sheet1_Com.Text = "Sheet1"
        f.Sheet2_Com.Text = "Sheet1"
        f.Column1_com.SelectedIndex = 0
        f.Column2_Com.SelectedIndex = 1
        Press(f.Button1)
        ' The results are read from rows 4 to 10 of the active sheet, with blanks dropped; order
        ' does not matter, so EquivalentTo is used.
        Dim column As Func(Of String, List(Of String)) = Function(c) CType(App.ActiveSheet.Range(c & "4:" & c & "10").Value, Object(,)).Cast(Of Object)().Where(Function(v) v IsNot Nothing).Select(Function(v) CStr(v)).ToList()
        ' Only b is in both columns; 乙 and c are only in the second, and 甲, a and x only in the
        ' first.
        Assert.That(column("A"), [Is].EquivalentTo({"b"}), "in both")
        Assert.That(column("B"), [Is].EquivalentTo({"乙", "c"}), "only in the second")
        Assert.That(column("C"), [Is].EquivalentTo({"甲", "a", "x"}), "only in the first")
    End Sub

    <Test>
    Public Sub ColumnsAreRecombinedInTheListedOrder()
        Harness.NewBook()
        App.Range("A1:B2").Value = New Object(,) {{"名", "额"}, {"甲", 1}}
        Dim f = Open(Of Global.Excel工具.表格按列重新组合成新表)("表格按列重新组合成新表")
        ' The order of the double-clicks sets the order of the new columns: B first, then A, so 额
        ' comes before 名 in the new table.
        DialogTests.DoubleClickItem(f.L1, f.L1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.StartsWith("【B】")).Text)
        DialogTests.DoubleClickItem(f.L1, f.L1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.StartsWith("【A】")).Text)
        Press(f.Button7)
        Assert.That(App.ActiveSheet.Range("A1:B2").Value, [Is].EqualTo(New Object(,) {{"额", "名"}, {1.0, "甲"}}))
    End Sub

    <Test>
    Public Sub RowsOfAnotherSheetAreAppendedUnderMatchingHeaders()
        Dim book As Excel.Workbook = Harness.NewBook()
        App.Range("A1:B2").Value = New Object(,) {{"名", "额"}, {"甲", 1}}
        Dim other As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        other.Name = "来源"
        ' The source lists its headers in the other order, so the values must be matched by header
        ' name: 乙 goes under 名 and 9 under 额, in row 3, the first free row.
        other.Range("A1:B2").Value = New Object(,) {{"额", "名"}, {9, "乙"}}
        book.Sheets(1).Activate()
        Dim f = Open(Of Global.Excel工具.导入其他表格内容到当前表)("导入其他表格内容到当前表")
        f.Book_Com.Text = book.Name
        f.Sheet_Com.Text = "来源"
        f.InputTitleRow_Nud.Value = 1
        f.ActiveSheetTitle_Nud.Value = 1
        Press(f.Button1)
        Assert.That(App.Range("A3:B3").Value, [Is].EqualTo(New Object(,) {{"乙", 9.0}}))
    End Sub

    <Test>
    Public Sub AValueOfTheColumnIsPickedIntoTheActiveCell()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{"苹果"}, {"香蕉"}, {"苹果"}}
        App.Range("A4").Select()
        Dim f = Open(Of Global.Excel工具.快速录入已有内容)("快速录入已有内容")
        f.Next_Chk.Checked = True
        ' Typing 香 narrows the list to 香蕉, and 苹果 drops out even though it appears twice in the
        ' column.
        f.Search_Text.Text = "香"
        Assert.That(f.L1.Items.Cast(Of Object)().Select(Function(i) CStr(i)), [Is].EqualTo({"香蕉"}), "the list is filtered by the search")
        f.L1.SelectedIndex = 0
        DialogTests.Raise(f.L1, "DoubleClick", EventArgs.Empty)
        Assert.That(App.Range("A4").Value, [Is].EqualTo("香蕉"))
        ' With Next_Chk set, writing the value also moves the active cell one row down, from A4 to
        ' A5.
        Assert.That(App.ActiveCell.Address, [Is].EqualTo("$A$5"), "and moves down")
    End Sub

    <Test>
    Public Sub CellsAreComparedWithTheFileNamesOfAFolder()
        Dim dir As String = IO.Path.Combine(Harness.Temp, "名单")
        IO.Directory.CreateDirectory(dir)
        ' Empty files are enough here, since only the names are compared.
        IO.File.WriteAllText(IO.Path.Combine(dir, "张.jpg"), "")
        IO.File.WriteAllText(IO.Path.Combine(dir, "赵.jpg"), "")
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"张"}, {"李"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.对比单元格内容和文件名称)("对比单元格内容和文件名称")
        Harness.Answer("text:" & dir)
        DialogTests.Raise(f.FolderPath_Text, "DoubleClick", EventArgs.Empty)
        f.Suffix_Com.Text = ".jpg"
        Press(f.Button1)
        ' Row 2 holds the three results side by side: 张, which has a file; 赵.jpg, a file with no
        ' matching cell; and 李, a cell with no file.
        Assert.That(App.ActiveSheet.Range("A2:C2").Value, [Is].EqualTo(New Object(,) {{"张", "赵.jpg", "李"}}))
    End Sub

    <Test>
    Public Sub PictureTagsOfTheNamesGoOnTheClipboard()
        Dim dir As String = IO.Path.Combine(Harness.Temp, "照片")
        IO.Directory.CreateDirectory(dir)
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"张"}, {"李"}}
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.根据单元格内容批量插入图片)("根据单元格内容批量插入图片")
        ' The folder is empty; only the tag text is checked, so no picture has to exist.
        f.picPath_Text.Text = dir
        f.PicType_Com.Text = "jpg"
        Press(f.Button1)
        ' Each selected name gives one tag of the form folder\name.jpg, and the tags are joined
        ' with a line feed and no trailing break.
        Assert.That(Clipboard.GetText(), [Is].EqualTo("<table><img src=""" & dir & "\张.jpg"">" & vbLf & "<table><img src=""" & dir & "\李.jpg"">"))
    End Sub

    <Test>
    Public Sub ARevisionCloudIsDrawnAroundTheSelection()
        Harness.NewBook()
        App.Range("B2:C3").Select()
        Dim f = Open(Of Global.Excel工具.快速插入云线图)("快速插入云线图")
        f.isEdition_Chk.Checked = True
        ' With the version mark turned on, the cloud and its "2" mark are grouped, so the sheet
        ' holds a single shape of type 6, Office's group type, starting at or left of B2.
        f.Edition_Text.Text = "2"
        Press(f.Button1)
        Dim shapes = CType(App.ActiveSheet.Shapes, IEnumerable).Cast(Of Object)().ToList()
        Assert.That(shapes.Count, [Is].EqualTo(1), "the cloud and its mark, grouped")
        Assert.That(shapes(0).Type, [Is].EqualTo(6))
        Assert.That(shapes(0).Left, [Is].LessThanOrEqualTo(App.Range("B2").Left))
    End Sub

    <Test>
    Public Sub PageSetupIsCopiedToTickedSheets()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim other As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        other.Name = "目标"
        book.Sheets(1).Activate()
        ' Orientation 2 is landscape. Both settings are put on the source sheet before the dialog
        ' opens, since the dialog copies them from there.
        App.ActiveSheet.PageSetup.PrintTitleRows = "$1:$2"
        App.ActiveSheet.PageSetup.Orientation = 2
        Dim f = Open(Of Global.Excel工具.应用页面设置到其他表)("应用页面设置到其他表")
        f.BookList_Com.Text = book.Name
        f.Sht_ListView.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "目标").Checked = True
        f.PrintTitleRows_Chk.Checked = True
        f.Orientation_Chk.Checked = True
        Press(f.Button1)
        Assert.That(other.PageSetup.PrintTitleRows, [Is].EqualTo("$1:$2"))
        Assert.That(other.PageSetup.Orientation, [Is].EqualTo(2))
        Dim path As String = IO.Path.Combine(Harness.Temp, "页面设置.xlsx")
        App.Workbooks.Add().SaveAs(path)
        App.ActiveWorkbook.Close()
        ' Button2 applies the same settings to a workbook chosen through the "file:" answer, and
        ' that workbook is then reopened from disk to check what was saved.
        Press(f.Button2, "file:" & path)
        Dim saved As Excel.Worksheet = App.Workbooks.Open(path).Sheets(1)
        Assert.That({saved.PageSetup.PrintTitleRows, saved.PageSetup.Orientation}, [Is].EqualTo({"$1:$2", 2}), "the chosen file is saved with the page setup")
    End Sub

    <Test>
    Public Sub LevelsFromTheTemplateAreEnteredRightwards()
        Harness.NewBook()
        App.Range("B2").Select()
        Dim f = Open(Of Global.Excel工具.快速录入多级内容)("快速录入多级内容")
        Assert.That(f.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text), [Is].EqualTo({"地区", "产品"}), "one tab per template sheet")
        f.Text1_Com.Text = "浙江"
        ' DoEvents lets the combo box's change handlers run, so the second level is filled in
        ' before it is read.
        Application.DoEvents()
        Assert.That(f.Text2_Com.Text, [Is].EqualTo("杭州"), "the next level follows")
        Press(f.Button2)
        ' Button2 writes one level into each cell, rightwards from the selected B2.
        Assert.That(App.Range("B2:D2").Value, [Is].EqualTo(New Object(,) {{"浙江", "杭州", "西湖"}}))
    End Sub

    <Test>
    Public Sub FilesNamedInAColumnAreCopiedBesideTheWorkbook()
        Dim source As String = IO.Path.Combine(Harness.Temp, "资料")
        Dim home As String = IO.Path.Combine(Harness.Temp, "提取")
        IO.Directory.CreateDirectory(source)
        IO.Directory.CreateDirectory(home)
        IO.File.WriteAllText(IO.Path.Combine(source, "合同.txt"), "x")
        IO.File.WriteAllText(IO.Path.Combine(source, "发票.txt"), "y")
        Dim book As Excel.Workbook = Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"文件"}, {"合同"}}
        ' The workbook is saved first because the copies go into 提取的文件 beside the workbook's own
        ' folder.
        book.SaveAs(IO.Path.Combine(home, "清单.xlsx"))
        Dim f = Open(Of Global.Excel工具.根据内容提取文件)("根据内容提取文件")
        f.Path_Text.Text = source
        f.Type_Com.Text = "*.txt"
        ' Index 0 picks column A, which lists 合同 under its header 文件; 发票 is not listed, so it must
        ' not be copied, and 合同 must still be in the source folder.
        f.Column_Com.SelectedIndex = 0
        f.Copy_Rad.Checked = True
        f.KeepFolder_Chk.Checked = False
        Press(f.Button1, "No")
        Assert.That(IO.File.Exists(IO.Path.Combine(home, "提取的文件", "合同.txt")))
        Assert.That(IO.File.Exists(IO.Path.Combine(home, "提取的文件", "发票.txt")), [Is].False)
        Assert.That(IO.File.Exists(IO.Path.Combine(source, "合同.txt")), "copied, not moved")
    End Sub

    <Test>
    Public Sub VlookupFillsFromTheChosenSheet()
        Dim book As Excel.Workbook = Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"编号", "价格"}, {"a", Nothing}, {"c", Nothing}}
        Dim other As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        ' The lookup table lives on the other sheet: a maps to 10 and b to 20, and c has no entry.
        other.Range("A1:B3").Value = New Object(,) {{"编号", "价格"}, {"a", 10}, {"b", 20}}
        book.Sheets(1).Activate()
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.数据查询之高级Vlookup)("数据查询之高级Vlookup")
        f.Sheet_Com.Text = other.Name
        Application.DoEvents()
        ' DoEvents first lets the sheet change refill the column lists; index 1 then picks 价格 as
        ' the column to return.
        f.Return_Com.SelectedIndex = 1
        f.Mark_Chk.Checked = True
        Press(f.Button1)
        ' The header row is left as it was, a is filled with 10, and with Mark_Chk set the
        ' unmatched c gets the marker text instead of staying blank.
        Assert.That(App.Range("B1:B3").Value, [Is].EqualTo(New Object(,) {{"价格"}, {10.0}, {"【未匹配到数据】"}}))
    End Sub

    <Test>
    Public Sub CellsMatchingAKeywordGetItsLabel()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{"苹果汁"}, {"香蕉"}, {"青苹果"}}
        App.Range("A1").Select()
        Dim f = Open(Of Global.Excel工具.快速给单元格内容分类)("快速给单元格内容分类")
        f.Word_Text.Text = "苹果"
        f.Mark_Text.Text = "苹果类"
        ' Button7 is pressed first, with the keyword and label filled in, and Button2 after it;
        ' the labels are written into column B next to the data, and 香蕉, which has no 苹果, stays
        ' blank.
        Press(f.Button7)
        Press(f.Button2)
        Assert.That(App.Range("B1:B3").Value, [Is].EqualTo(New Object(,) {{"苹果类"}, {Nothing}, {"苹果类"}}))
    End Sub
End Class
