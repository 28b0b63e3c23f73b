Imports Microsoft.Office.Interop
Imports NUnit.Framework
Imports M = Excel工具.M_Main

''' <summary>The ToolMoudle tools, each run as the program runs it (RunMacro with its name) on a sheet filled here.</summary>
<TestFixture>
Public Class ToolMoudleTests
    ''' <summary>
    ''' Every helper and test goes through the one Excel instance held by Harness, so workbooks
    ''' opened by earlier steps stay visible to later ones until Harness.NewBook is called.
    ''' </summary>
    Private Shared Function App() As Excel.Application
        Return Harness.App
    End Function

    ''' <summary>
    ''' ActiveSheet is read again on every call, so after a tool activates a new sheet or workbook,
    ''' Sheet() follows it; that is why some tests reactivate Workbooks(1) before calling Sheet()
    ''' again.
    ''' </summary>
    Private Shared Function Sheet() As Excel.Worksheet
        Return App.ActiveSheet
    End Function

    ''' <summary>
    ''' Each answer is handed to Harness before the macro starts, so the answer is already waiting
    ''' when the tool raises its prompts. The answers are plain button names such as "Yes", or
    ''' values marked "text:" or "file:". With no answers, Harness.Answer is not called at all.
    ''' </summary>
    Private Shared Sub Run(ByVal tool As String, ByVal ParamArray answers() As String)
        If answers.Length > 0 Then Harness.Answer(answers)
        ' The tool is started by name through RunMacro, as the program starts it, rather than by
        ' calling its method directly.
        M.RunMacro(tool)
        ' DoEvents pumps pending window messages, so a dialog, toast or selection change raised by
        ' the tool has landed before the asserts read it.
        Application.DoEvents()
    End Sub

    Private Shared Function Folder(ByVal name As String) As String
        Dim p As String = IO.Path.Combine(Harness.Temp, name)
        ' CreateDirectory does nothing when the folder already exists, so a test can ask for the
        ' same name twice without failing.
        IO.Directory.CreateDirectory(p)
        Return p
    End Function

    <Test>
    Public Sub MergingToolsMergeSplitAndFillTheSelectedColumns()
        Harness.NewBook()
        ' A2:A3 both hold 甲 and A4:A5 both hold 乙, while the header in A1 differs. Merging equal
        ' neighbours should therefore give exactly two areas.
        App.Range("A1:A5").Value = New Object(,) {{"部门"}, {"甲"}, {"甲"}, {"乙"}, {"乙"}}
        App.Range("B1:B5").Value = New Object(,) {{"人"}, {"张"}, {"王"}, {"李"}, {"赵"}}
        App.Range("A1").Select()
        Run("批量合并相同单元格", "Yes")
        Assert.That(App.Range("A2").MergeArea.Address, [Is].EqualTo("$A$2:$A$3"))
        Assert.That(App.Range("A4").MergeArea.Address, [Is].EqualTo("$A$4:$A$5"))
        Run("批量拆分单元格", "Yes")
        ' Splitting must fill the top value down. The cell A3 was empty under the merge, so
        ' reading 甲 there proves the fill.
        Assert.That(App.Range("A3").MergeCells, [Is].False)
        Assert.That(App.Range("A3").Value, [Is].EqualTo("甲"), "the value is filled down")
        ' Blanking A3 leaves an empty cell under 甲. Merging empty cells should join it to the cell
        ' above, giving A2:A3 again.
        App.Range("A3").Value = ""
        App.Range("A1").Select()
        Run("批量合并空单元格", "Yes")
        Assert.That(App.Range("A2").MergeArea.Address, [Is].EqualTo("$A$2:$A$3"))
    End Sub

    <Test>
    Public Sub MergedCellsAcrossAPageBreakAreSplitInACopy()
        Harness.NewBook()
        ' Eighty filled rows make the sheet longer than one printed page, so the merge A2:A80 is
        ' bound to cross a horizontal page break.
        For r As Integer = 1 To 80
            App.Range("B" & r).Value = r
        Next
        App.Range("A1").Value = "组"
        App.Range("A2:A80").Merge()
        Run("合并单元格跨页显示", "Yes")
        Assert.That(App.Workbooks.Count, [Is].EqualTo(2), "works on a copy in a new workbook")
        Assert.That(App.Workbooks(1).Sheets(1).Range("A2").MergeArea.Address, [Is].EqualTo("$A$2:$A$80"), "the original is untouched")
        Dim copy As Excel.Worksheet = App.ActiveSheet
        ' The break row is read from the copy rather than assumed. If it were 50, the first merge
        ' must be A2:A49 and a new merge must start at A50.
        Dim breakRow As Integer = copy.HPageBreaks(1).Location.Row
        Assert.That(copy.Range("A2").MergeArea.Address, [Is].EqualTo("$A$2:$A$" & (breakRow - 1)))
        Assert.That(copy.Range("A" & breakRow).MergeArea.Row, [Is].EqualTo(breakRow), "a new merge starts on the next page")
    End Sub

    <Test>
    Public Sub SameNumberFormatCellsAreSelected()
        Harness.NewBook()
        ' All three cells hold 1, but only A1 and A3 get "0.00". A2 keeps its own format, so the
        ' tool must pick by format and not by value.
        App.Range("A1:A3").Value = 1
        App.Range("A1,A3").NumberFormat = "0.00"
        App.Range("A1").Select()
        Run("选取数字格式相同的单元格")
        Assert.That(App.Selection.Address, [Is].EqualTo("$A$1,$A$3"))
        ' A two-cell selection is refused with a message instead of picking a format.
        App.Range("A1:A2").Select()
        Run("选取数字格式相同的单元格")
        Assert.That(Harness.Toasts(), Has.Some.Contains("请先只选择一个"))
    End Sub

    <Test>
    Public Sub RepeatedPartsInsideCellsAreRemoved()
        Harness.NewBook()
        ' With the default separators, "a;b,a" splits into a, b, a; the repeated a is dropped and
        ' the parts are rejoined with 、 to give "a、b". A pipe is not a default separator, so
        ' "x|y|x" is left alone on this run.
        App.Range("A1:A3").Value = New Object(,) {{"a;b,a"}, {"甲、乙，甲；丙"}, {"x|y|x"}}
        App.Range("A1:A3").Select()
        Run("删除单元格中重复内容", "OK")
        Assert.That(App.Range("A1:A3").Value, [Is].EqualTo(New Object(,) {{"a、b"}, {"甲、乙、丙"}, {"x|y|x"}}), "the default separators ;,、，；")
        ' The same A1:A3 stays selected. The typed separator | now splits A3, and the result is
        ' still rejoined with 、.
        Run("删除单元格中重复内容", "text:|")
        Assert.That(App.Range("A3").Value, [Is].EqualTo("x、y"), "a separator typed in")
    End Sub

    <Test>
    Public Sub UnselectedSheetsAreDeleted()
        Dim book As Excel.Workbook = Harness.NewBook()
        ' Sheets are added after one another, giving the order Sheet1, 留, 删, 也留. Sheet1 and 删 are
        ' the two that must go.
        book.Sheets.Add(After:=book.Sheets(1)).Name = "留"
        book.Sheets.Add(After:=book.Sheets(2)).Name = "删"
        book.Sheets.Add(After:=book.Sheets(3)).Name = "也留"
        ' Clicking the grid first gives the window focus, so the later tab clicks reach it.
        Harness.ClickAt(Harness.Window.Grid, New Drawing.Point(100, 100))
        ' StatusStrip derives from ToolStrip, so it would also match OfType. It is excluded to
        ' pick the sheet-tab strip docked at the bottom.
        Dim tabs As ToolStrip = Harness.Window.Controls.OfType(Of ToolStrip)().First(Function(t) t.Dock = DockStyle.Bottom AndAlso Not TypeOf t Is StatusStrip)
        ' Eight pixels are added to each tab's top-left corner so the click lands inside the tab
        ' and not on its edge.
        Dim tab As Func(Of String, Drawing.Point) = Function(name) tabs.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = name).Bounds.Location + New Drawing.Size(8, 8)
        Harness.ClickAt(tabs, tab("留"))
        ' The plain click selects only 留. The second click is made while key 17 is held, which the
        ' assert message names as Ctrl, so it adds 也留 to the selection.
        Harness.WithKeys(Sub() Harness.ClickAt(tabs, tab("也留")), 17)
        Run("删除未选定的工作表", "Yes")
        Assert.That(book.Sheets.Cast(Of Excel.Worksheet)().Select(Function(s) s.Name), [Is].EqualTo({"留", "也留"}), "Ctrl+click on a tab adds its sheet")
    End Sub

    <Test>
    Public Sub ShapesWhoseCornerIsInTheSelectionAreDeleted()
        Harness.NewBook()
        Dim s As Excel.Worksheet = Sheet()
        ' This shape's top-left corner at (5,5) points lies inside A1:B3. The one at (400,400)
        ' lies outside, so exactly one shape should be deleted.
        s.Shapes.AddShape(1, 5, 5, 20, 20)
        s.Shapes.AddShape(1, 400, 400, 20, 20)
        App.Range("A1:B3").Select()
        Run("快速删除选定范围中的对象")
        Assert.That(s.Shapes.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub SheetsAreCopiedIntoEveryWorkbookOfAFolder()
        Dim dir As String = Folder("插入目标")
        For Each n As String In {"一.xlsx", "二.xlsx"}
            ' Both target books are saved and closed, so the tool has to open files from the
            ' folder rather than use open workbooks.
            App.Workbooks.Add().SaveAs(IO.Path.Combine(dir, n))
            App.ActiveWorkbook.Close()
        Next
        Harness.NewBook()
        Sheet().Name = "模板"
        App.Range("A1").Value = "内容"
        Run("插入表格到多个工作薄中", "text:" & dir)
        ' Only the second file is reopened. The template sheet is expected as its last sheet, with
        ' its cell content copied.
        Dim b As Excel.Workbook = App.Workbooks.Open(IO.Path.Combine(dir, "二.xlsx"))
        Assert.That(b.Sheets(b.Sheets.Count).Name, [Is].EqualTo("模板"))
        Assert.That(b.Sheets("模板").Range("A1").Value, [Is].EqualTo("内容"))
    End Sub

    <Test>
    Public Sub SelectionIsExportedAsText()
        Harness.NewBook()
        App.Range("A1:B2").Value = New Object(,) {{"名", "数"}, {"甲", 1}}
        App.Range("A1:B2").Select()
        Dim txt As String = IO.Path.Combine(Harness.Temp, "选区.txt")
        Run("导出选区为Txt", "file:" & txt)
        ' Cells of a row are expected to be joined by tabs, one row per line.
        Assert.That(IO.File.ReadAllText(txt), Does.Contain("名" & vbTab & "数").And.Contain("甲" & vbTab & "1"))
    End Sub

    <Test>
    Public Sub SelectedSheetsAreExportedEachAsAWorkbook()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "一"
        book.Sheets.Add(After:=book.Sheets(1)).Name = "二"
        book.Sheets(2).Range("A1").Value = 2
        book.Sheets("一").Select()
        ' Select(False) extends the selection instead of replacing it, so both sheets are grouped
        ' when the tool runs.
        book.Sheets("二").Select(False)
        Dim dir As String = Folder("单独工作薄")
        ' The three answers are used in order: a confirmation, then the target folder, then a No.
        ' Each sheet is expected in its own .xls file named after the sheet.
        Run("导出选定工作表为工作薄", "Yes", "text:" & dir, "No")
        Assert.That(IO.File.Exists(IO.Path.Combine(dir, "一.xls")))
        Assert.That(App.Workbooks.Open(IO.Path.Combine(dir, "二.xls")).Sheets(1).Range("A1").Value, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub SelectionIsExportedAsAWorkbookWithItsFormats()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"名", "数"}, {"甲", 1}, {"乙", "=B2*2"}}
        App.Range("A1").Font.Bold = True
        App.Range("A1:B3").Select()
        Dim path As String = IO.Path.Combine(Harness.Temp, "选区.xls")
        Run("导出选区为单独工作薄", "file:" & path)
        Dim b As Excel.Workbook = App.Workbooks.Open(path)
        ' Excel hands numbers back as Double, so 1 comes back as 1.0. The formula B2*2 must arrive
        ' as its value 2.0.
        Assert.That(b.Sheets(1).Range("A2:B3").Value, [Is].EqualTo(New Object(,) {{"甲", 1.0}, {"乙", 2.0}}), "a formula's value stays a number")
        Assert.That(b.Sheets(1).Range("A1").Font.Bold, [Is].True)
    End Sub

    <Test>
    Public Sub PicturesOfTheSheetAreSavedAsFiles()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim dir As String = Folder("图片导出")
        ' The book is saved into the folder first, because the pictures are expected beside the
        ' workbook, numbered from 1.
        book.SaveAs(IO.Path.Combine(dir, "有图.xlsx"))
        Sheet().Shapes.AddShape(1, 10, 10, 60, 30)
        Sheet().Shapes.AddShape(9, 100, 10, 40, 40)
        Run("批量导出表格中图片", "Yes")
        Assert.That(IO.File.Exists(IO.Path.Combine(dir, "1.jpg")) AndAlso IO.File.Exists(IO.Path.Combine(dir, "2.jpg")))
    End Sub

    <Test>
    Public Sub SameCellOfEverySheetGoesIntoATextFile()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "一月"
        book.Sheets.Add(After:=book.Sheets(1)).Name = "二月"
        book.Sheets(1).Range("B2").Value = 100
        book.Sheets(2).Range("B2").Value = 200
        book.Sheets(1).Activate()
        App.Range("B2").Select()
        Run("查看其他工作表相同位置内容")
        ' The tool writes its report to tmp.txt in the application's base directory rather than to
        ' a folder the test chose.
        Dim text As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tmp.txt"))
        Assert.That(text, Does.Contain("一月 当前选区【$B$2】").And.Contain("100").And.Contain("工作表：【二月】").And.Contain("200"))
    End Sub

    <Test>
    Public Sub CrossTableBecomesAListInANewWorkbook()
        Harness.NewBook()
        App.Range("A1:C3").Value = New Object(,) {{"", "一月", "二月"}, {"甲", 1, 2}, {"乙", 3, 4}}
        App.Range("A1").Select()
        Run("二维表转一维表")
        ' Only the opening of the conversion form is checked. Single() fails if no form or more
        ' than one form is open.
        Dim form = Application.OpenForms.OfType(Of Global.Excel工具.二维表转一维表)().Single()
        Assert.That(form.Visible)
    End Sub

    <Test>
    Public Sub ExpressionsInCellsAreCalculated()
        Harness.NewBook()
        ' The expected results are 3×4+5 = 17 and (1+2)÷3 = 1 with full-width brackets. 长2^3 gives
        ' 8, with the leading text not counted, and sqrt(16)+1 gives 5.
        App.Range("A1:A5").Value = New Object(,) {{"3×4+5"}, {"（1+2）÷3"}, {"abc"}, {"长2^3"}, {"sqrt(16)+1"}}
        App.Range("A6").Value = New Date(2019, 8, 1)
        App.Range("A1:A6").Select()
        Run("计算单元格中表达式")
        Assert.That(DialogTests.Column("A1:A5"), [Is].EqualTo({17.0, 1.0, -2146826259.0, 8.0, 5.0}), "a text that is no expression gets Excel's error value")
        Assert.That(App.Range("A6").Value, [Is].EqualTo(New Date(2019, 8, 1)), "a date is no expression")
        ' A single Undo must bring back the original texts, so the tool's changes are expected to
        ' be undoable.
        App.Undo()
        Assert.That(App.Range("A1").Value, [Is].EqualTo("3×4+5"))
    End Sub

    <Test>
    Public Sub OccurrencesAreCountedOnANewSheet()
        Harness.NewBook()
        ' a, A and a count together as 3 because case is ignored, and b counts as 1. The empty A5
        ' is not expected among the rows checked.
        App.Range("A1:A5").Value = New Object(,) {{"a"}, {"A"}, {"b"}, {"a"}, {""}}
        App.Range("A1:A5").Select()
        Run("统计单元格内容出现次数", "Yes")
        Dim result As Excel.Worksheet = App.ActiveSheet
        Assert.That(result.Name, Does.StartWith("统计结果"))
        ' The counts start on row 4 of the result sheet, ordered from most to least frequent.
        Assert.That(result.Range("A4:B5").Value, [Is].EqualTo(New Object(,) {{"a", 3.0}, {"b", 1.0}}), "case ignored, most frequent first")
    End Sub

    <Test>
    Public Sub SubtotalRowsGetSumFormulas()
        Harness.NewBook()
        ' Row 4 is the only subtotal row. B4 should sum B2:B3 to 3, and C4 should sum C2:C3 to 30.
        App.Range("A1:C5").Value = New Object(,) {{"项", "数", "额"}, {"甲", 1, 10}, {"乙", 2, 20}, {"合计小计", "", ""}, {"丙", 5, 50}}
        Run("根据小计快速生成汇总公式", "text:a,b,c")
        Assert.That(App.Range("B4").HasFormula, [Is].True)
        Assert.That(App.Range("B4:C4").Value, [Is].EqualTo(New Object(,) {{3.0, 30.0}}))
        Assert.That(App.Range("B6").Value, [Is].Null, "rows after the last subtotal get nothing")
    End Sub

    <Test>
    Public Sub ColoursAreCountedAndSummed()
        Harness.NewBook()
        App.Range("A1:A3").Value = New Object(,) {{1}, {2}, {4}}
        ' A1 and A2 share fill colour 255 and hold 1 and 2. A3 stays unfilled with 4, so that
        ' colour should count 2 cells summing to 3.
        App.Range("A1:A2").Interior.Color = 255
        App.Range("A1:A3").Select()
        Run("颜色计数与求和")
        Dim values As Object(,) = App.ActiveSheet.UsedRange.Value
        ' UsedRange.Value is a 1-based two-dimensional array, hence indices from 1. Each row
        ' becomes a list of strings, so Contains tests exact cell texts.
        Dim rows = Enumerable.Range(1, values.GetLength(0)).Select(Function(r) Enumerable.Range(1, values.GetLength(1)).Select(Function(c) CStr(values(r, c))).ToList()).ToList()
        Assert.That(rows.Any(Function(r) r.Contains("255") AndAlso r.Contains("2") AndAlso r.Contains("3")), "fill colour 255: two cells summing 3")
    End Sub

    <Test>
    Public Sub LetterListIsAddedForFilling()
        Harness.NewBook()
        Run("设置ABC填充序列")
        Assert.That(Harness.Toasts(), Has.Some.Contains("设置ABC序列完成"))
    End Sub

    <Test>
    Public Sub NumbersAndTextSwapFormats()
        Harness.NewBook()
        ' The formula =1+1 is written as a formula, so the conversion to text must replace it with
        ' its value "2".
        App.Range("A1:A2").Value = New Object(,) {{12.5}, {"=1+1"}}
        App.Range("A1:A2").Select()
        Run("单元格格式转成普通文本")
        Assert.That(App.Range("A2").HasFormula, [Is].False)
        Assert.That(App.Range("A1:A2").Value, [Is].EqualTo(New Object(,) {{"12.5"}, {"2"}}))
        Run("文本格式转为数字格式")
        Assert.That(App.Range("A1:A2").Value, [Is].EqualTo(New Object(,) {{12.5}, {2.0}}))
        App.Undo()
        Assert.That(App.Range("A1:A2").Value, [Is].EqualTo(New Object(,) {{"12.5"}, {"2"}}), "Undo brings the texts back")
        ' Converting to numbers and back to text checks that the round trip returns A1 to the text
        ' "12.5".
        Run("文本格式转为数字格式")
        Run("数字格式转为文本格式")
        Assert.That(App.Range("A1").Value, [Is].EqualTo("12.5"))
    End Sub

    <Test>
    Public Sub DateSpellingsBecomeStandardDates()
        Harness.NewBook()
        ' A compact digit string, Chinese numerals and a dotted form are all expected to become
        ' the same date 2020-03-15.
        App.Range("A1:A4").Value = New Object(,) {{"20200315"}, {"2020年3月15日"}, {"2020年三月十五日"}, {"2020.3.15"}}
        App.Range("A1:A4").Select()
        Run("统一成标准日期格式")
        For r As Integer = 1 To 4
            Assert.That(App.Range("A" & r).Value, [Is].EqualTo(New Date(2020, 3, 15)), "row " & r)
        Next
        ' Text is the displayed string, so this checks the applied number format as well as the
        ' date value.
        Assert.That(App.Range("A1").Text, [Is].EqualTo("2020-3-15"))
    End Sub

    <Test>
    Public Sub MisspelledWordsAreListed()
        Harness.NewBook()
        App.Range("A1:A2").Value = New Object(,) {{"hello wrold"}, {"good mornin"}}
        App.Range("A1:A2").Select()
        Run("英文拼写检查")
        Dim form = Application.OpenForms.OfType(Of Global.Excel工具.拼写检查)().Single()
        ' Each list row keeps the misspelled word in its second column, SubItems(1).
        Dim words = form.List1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToList()
        Assert.That(words, [Is].EquivalentTo({"wrold", "mornin"}))
    End Sub

    <Test>
    Public Sub AutoFilterFiltersByTheActiveCellAndOffersToCopy()
        Harness.NewBook()
        App.Range("A1:B4").Value = New Object(,) {{"类", "数"}, {"甲", 1}, {"乙", 2}, {"甲", 3}}
        ' The active cell A2 holds 甲, so only 甲 rows stay visible. Row 3 with 乙 is hidden and row
        ' 4 with 甲 stays shown.
        App.Range("A2").Select()
        Run("自动筛选")
        Assert.That(Sheet().Rows(3).Hidden, [Is].True)
        Assert.That(Sheet().Rows(4).Hidden, [Is].False)
        ' The copy action is reached through the caption of an entry on the tool's TmpCommandBar.
        Dim entry = App.CommandBars("TmpCommandBar").Controls.Cast(Of Microsoft.Office.Core.CommandBarButton)().First(Function(c) c.Caption = "复制筛选结果到新表")
        Harness.Window.RunAction(entry)
        ' In the copy, row 2 holds the first 甲 row, so row 3 holds 甲 with 3.
        Assert.That(App.ActiveSheet.Range("A3:B3").Value, [Is].EqualTo(New Object(,) {{"甲", 3.0}}))
        ' The copy went to another workbook, so the source must be reactivated before the second
        ' run toggles the filter off.
        App.Workbooks(1).Activate()
        Run("自动筛选")
        Assert.That(Sheet().AutoFilterMode, [Is].False, "a second run takes the filter off")
        Assert.That(Sheet().Rows(3).Hidden, [Is].False)
    End Sub

    <Test>
    Public Sub HyperlinksAreMadeReadAndFound()
        Harness.NewBook()
        Dim dir As String = Folder("链接")
        IO.File.WriteAllText(IO.Path.Combine(dir, "合同.txt"), "x")
        App.Range("A1:A3").Value = New Object(,) {{"http://example.invalid/a"}, {"合同"}, {"abc"}}
        ' A3's text abc is not a link, so only A1 is expected to get a hyperlink.
        App.Range("A1,A3").Select()
        Run("批量转换成超链接")
        Assert.That(App.Range("A1").Hyperlinks.Count, [Is].EqualTo(1))
        App.Range("A2").Select()
        ' A2's text 合同 is matched against the file written into the folder, giving a link that
        ' ends in 合同.txt.
        Run("根据单元格内容添加超链接", "text:" & dir)
        Assert.That(App.Range("A2").Hyperlinks(1).Address, Does.EndWith("合同.txt"))
        App.Range("A1:A3").Select()
        Run("提取单元格中超链接", "Yes")
        ' Extraction replaces each value with its link address. A1 keeps the same text, and A3
        ' without a link keeps abc.
        Assert.That({App.Range("A1").Value, App.Range("A3").Value}, [Is].EqualTo({"http://example.invalid/a", "abc"}))
        Assert.That(CStr(App.Range("A2").Value), Does.EndWith("合同.txt"))
    End Sub

    <Test>
    Public Sub LinksAreDownloadedFromALocalServer()
        Dim listener As New Net.HttpListener()
        ' A random port between 20000 and 39999 makes a clash with a port already in use less
        ' likely.
        Dim port As Integer = 20000 + New Random().Next(20000)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim server As New Threading.Thread(Sub()
                                               Try
                                                   Do
                                                       ' GetContext blocks until a request comes in.
                                                       ' listener.Stop makes it throw, the empty Catch ends
                                                       ' the loop quietly, and IsBackground keeps the
                                                       ' thread from holding the process open.
                                                       Dim ctx = listener.GetContext()
                                                       Dim body = Text.Encoding.UTF8.GetBytes("内容" & ctx.Request.Url.AbsolutePath)
                                                       ' Any path containing missing gets 404, so the
                                                       ' second link must fail while a.txt succeeds with
                                                       ' body 内容/a.txt.
                                                       ctx.Response.StatusCode = If(ctx.Request.Url.AbsolutePath.Contains("missing"), 404, 200)
                                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                       ctx.Response.Close()
                                                   Loop
                                               Catch
                                               End Try
                                           End Sub) With {.IsBackground = True}
        server.Start()
        Try
            Harness.NewBook()
            Dim url As String = "http://127.0.0.1:" & port & "/"
            App.Range("A1:A2").Value = New Object(,) {{url & "a.txt"}, {url & "missing.txt"}}
            App.Range("A1:A2").Select()
            Dim dir As String = Folder("下载")
            Run("批量下载链接", "text:" & dir)
            Assert.That(IO.File.ReadAllText(IO.Path.Combine(dir, "a.txt")), [Is].EqualTo("内容/a.txt"))
            ' After the run the active book is the new failure list, so its A2 holds the failed
            ' URL.
            Assert.That(App.Range("A2").Value, [Is].EqualTo(url & "missing.txt"), "failures are listed in a new workbook")
        Finally
            ' The listener is stopped in Finally, so the port is freed and the thread ends even
            ' when an assert fails.
            listener.Stop()
        End Try
    End Sub

    <Test>
    Public Sub PrintFormatSetsTitleRowsFooterAndFitsTheWidth()
        Harness.NewBook()
        For c As Integer = 1 To 16
            Sheet().Cells(1, c).Value = "标题" & c
            Sheet().Cells(2, c).Value = c
        Next
        Sheet().Range("A3:P300").Value = "行"
        Dim started As Date = Now
        Run("快速设置打印格式")
        ' 298 rows by 16 columns must finish within 20 seconds.
        Assert.That((Now - started).TotalSeconds, [Is].LessThan(20), "the whole sheet is formatted in one step")
        ' Z900 lies outside the filled area, so wrap text there shows that the whole sheet was
        ' formatted.
        Assert.That({Sheet().Range("P300").WrapText, Sheet().Range("Z900").WrapText}, [Is].EqualTo({True, True}))
        Dim ps = Sheet().PageSetup
        Assert.That(ps.PrintTitleRows, [Is].EqualTo("$1:$1"))
        ' &P is Excel's header and footer code for the page number.
        Assert.That(ps.RightFooter, Does.Contain("&P"))
        Assert.That(ps.Orientation, [Is].EqualTo(2), "a wide table prints landscape")
        ' When the page count equals the horizontal breaks plus one, there is no vertical break,
        ' so the table fits one page wide.
        Assert.That(Sheet().PageSetup.Pages.Count, [Is].EqualTo(Sheet().HPageBreaks.Count + 1), "one page wide")
    End Sub

    <Test>
    Public Sub CommentToolsAddListMoveAndFilter()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"名", "数"}, {"甲", 1}, {"乙", "=B2*2"}}
        App.Range("A1:B3").Select()
        Run("为公式单元格添加批注")
        ' For a formula cell, the comment text is the formula itself.
        Assert.That(App.Range("B3").Comment.Text, [Is].EqualTo("=B2*2"))
        App.Range("A2").Select()
        Run("添加指定内容到批注中", "text:请核对")
        Assert.That(App.Range("A2").Comment.Text, [Is].EqualTo("请核对"))
        App.Range("B1").Select()
        ' With B1 active, the filter works on column B. Only B3 has a comment there, so row 2 is
        ' hidden even though A2 has a comment.
        Run("筛选有批注的单元格")
        Assert.That(Sheet().Rows(2).Hidden, [Is].True)
        Assert.That(Sheet().Rows(3).Hidden, [Is].False)
        ' The filter is removed before exporting so every row's comment is listed.
        Sheet().AutoFilterMode = False
        Run("导出表格中所有批注")
        Dim list As Object(,) = App.ActiveSheet.UsedRange.Value
        Assert.That(list.Cast(Of Object)().Select(Function(v) CStr(v)), Has.Member("请核对").And.Member("=B2*2"))
        App.Workbooks(1).Activate()
        App.Range("A2").Select()
        Run("批注转单元格内容", "Yes")
        Assert.That(App.Range("A2").Value, [Is].EqualTo("请核对"))
    End Sub

    <Test>
    Public Sub FirstOccurrencesOfTheSelectedColumnsAreShown()
        Harness.NewBook()
        App.Range("A1:B5").Value = New Object(,) {{"类", "数"}, {"甲", 1}, {"乙", 2}, {"甲", 3}, {"丙", 4}}
        App.Range("A1").Select()
        Run("去重复筛选")
        ' Rows 2 to 5 hold 甲, 乙, 甲, 丙, so only row 4, the second 甲, is hidden.
        Assert.That(Enumerable.Range(2, 4).Select(Function(r) CBool(Sheet().Rows(r).Hidden)), [Is].EqualTo({False, False, True, False}))
        ' A second run shows all rows again, like the auto filter toggle.
        Run("去重复筛选")
        Assert.That(Sheet().Rows(4).Hidden, [Is].False)
    End Sub

    <Test>
    Public Sub EmptySelectionGetsTheToolsOwnMessage()
        Harness.NewBook()
        ' D5 in a new book is empty, so the tool must stop with its own message instead of working
        ' on the cell.
        App.Range("D5").Select()
        Run("删除不可见字符")
        Assert.That(Harness.Toasts(), Has.Some.Contains("选定范围中没有内容"))
    End Sub
End Class
