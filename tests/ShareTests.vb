Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>The shared helpers of M_Share that the tools rest on, on sheets filled here.</summary>
<TestFixture>
Public Class ShareTests
    Private ReadOnly Share As New Global.Excel工具.M_Share

    Private Function App() As Excel.Application
        Return Harness.App
    End Function

    <Test>
    Public Sub MaxRowAndColumnFindTheLastFilledCells()
        Harness.NewBook()
        ' An empty sheet gives 0, not 1, so callers get a zero row count to handle.
        Assert.That(Share.GetMaxR(), [Is].EqualTo(0), "an empty sheet")
        App.Range("A1:C5").Value = "x"
        App.Range("E2").Value = 1
        App.Range("B9").Value = "=1+1"
        ' B9 holds only a formula, and the last row is still 9, so formula cells count. Column 5
        ' comes from E2, even though row 2 is not the last row.
        Assert.That(Share.GetMaxR(), [Is].EqualTo(9))
        Assert.That(Share.GetMaxC(), [Is].EqualTo(5))
        Dim other As Excel.Worksheet = App.Sheets.Add()
        ' Sheets.Add inserts the new empty sheet before the active one and activates it, so index
        ' 2 is the filled sheet. Getting 9 shows that the sheet passed in is measured, not the
        ' active one.
        Assert.That(Share.GetMaxR(App.Sheets(2)), [Is].EqualTo(9), "another sheet passed in")
    End Sub

    <Test>
    Public Sub ColumnRangeRunsFromRowOneToTheLastUsedRow()
        Harness.NewBook()
        App.Range("B3:B6").Value = "x"
        App.Range("D4").Value = "y"
        ' The range always starts at row 1, even though column B's data starts at B3. It ends at
        ' the sheet's last used row, 6, not the column's own.
        Assert.That(Share.GetSelectColumnToRng(2).Address, [Is].EqualTo("$B$1:$B$6"))
        App.Range("D2").Select()
        ' With no argument, the active cell's column is used: D2 active gives D1:D6, although
        ' column D has data only in row 4.
        Assert.That(Share.GetSelectColumnToRng().Address, [Is].EqualTo("$D$1:$D$6"), "the active cell's column")
        ' Column 8 (H) lies beyond the used columns B to D, so Nothing comes back instead of a
        ' range.
        Assert.That(Share.GetSelectColumnToRng(8), [Is].Null, "a column outside the used range")
    End Sub

    <Test>
    Public Sub UsedAndSelectedRangesAreBoundedByTheData()
        Harness.NewBook()
        App.Range("B2:D4").Value = 1
        ' The used range is widened to start at A1, although the data starts at B2.
        Assert.That(Share.GetUsedToRng().Address, [Is].EqualTo("$A$1:$D$4"))
        App.Range("C1:Z100").Select()
        ' The selection is clipped to the data: C1:Z100 meets B2:D4 in C2:D4. F6:G7 misses the
        ' data entirely, so the next call gives Nothing.
        Assert.That(Share.GetSelectToRng().Address, [Is].EqualTo("$C$2:$D$4"))
        App.Range("F6:G7").Select()
        Assert.That(Share.GetSelectToRng(), [Is].Null)
    End Sub

    <Test>
    Public Sub ColumnTitlesPairLettersWithHeadersFivePastTheLast()
        Harness.NewBook()
        App.Range("A1").Value = "姓名"
        App.Range("B1").Value = "年龄"
        Dim titles As Object() = Share.GetColumnTitle()
        ' With headers in A and B, the titles run from A to H, 8 entries. Each is the bracketed
        ' letter followed by that column's row-1 text.
        Assert.That(titles.Length, [Is].EqualTo(8))
        Assert.That(titles(0), [Is].EqualTo("【A】姓名"))
        Assert.That(titles(1), [Is].EqualTo("【B】年龄"))
        ' A column with no header keeps just its bracketed letter.
        Assert.That(titles(7), [Is].EqualTo("【H】"))
    End Sub

    <Test>
    Public Sub SelectCellUnitesAddressesInBatches()
        Harness.NewBook()
        ' The trailing comma after the last address is accepted, and the three cells are united in
        ' the given order.
        Assert.That(Share.SelectCell("A1,B2,C3,").Address, [Is].EqualTo("$A$1,$B$2,$C$3"))
        ' The 200 addresses make a string of about 900 characters.
        Dim many As String = String.Concat(Enumerable.Range(1, 200).Select(Function(i) "A" & i & ","))
        Dim r As Object = Share.SelectCell(many)
        Assert.That(r.Count, [Is].EqualTo(200))
        ' One area per address shows that no cell was lost or merged while the union was built in
        ' batches.
        Assert.That(r.Areas.Count, [Is].EqualTo(200))
    End Sub

    <Test>
    Public Sub NamesOfSheetsAndOpenBooks()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "一月"
        book.Sheets.Add(After:=book.Sheets(1)).Name = "二月"
        ' Sheet names are joined by line feeds, in tab order.
        Assert.That(Share.GetSheetsNameToStr(), [Is].EqualTo("一月" & vbLf & "二月"))
        Dim second As Excel.Workbook = App.Workbooks.Add()
        ' Only the two user workbooks are listed, in the order they were opened.
        Assert.That(Share.GetBooksNameToStr(), [Is].EqualTo(book.Name & vbLf & second.Name), "the add-in workbook is not listed")
        ' Given a book name, the sheets of that book are read even though the second book is now
        ' active.
        Assert.That(Share.GetSheetsNameToStr(book.Name), [Is].EqualTo("一月" & vbLf & "二月"))
    End Sub

    <Test>
    Public Sub AddNewBookAddsSheetsAfterTheLast()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Name = "数据"
        ' AddNewBook(2) adds sheets to the active workbook rather than creating one. The count
        ' goes from 1 to 3, the first sheet keeps its name, and the last added sheet ends up
        ' active.
        Share.AddNewBook(2)
        Assert.That(book.Sheets.Count, [Is].EqualTo(3))
        Assert.That(book.Sheets(1).Name, [Is].EqualTo("数据"))
        Assert.That(App.ActiveSheet.Name, [Is].EqualTo(book.Sheets(3).Name))
    End Sub

    <Test>
    Public Sub WorkbookSavedByAToolOpensAgainWithTheSameCells()
        Harness.NewBook()
        App.ActiveSheet.Name = "报表"
        App.Range("A1:B1").Value = New Object() {"品名", "数量"}
        App.Range("A2:B2").Value = New Object() {"苹果", 12.5}
        App.Range("B3").Value = "=B2*2"
        Dim path As String = IO.Path.Combine(Harness.Temp, "报表.xls")
        ' The answer is queued before the macro runs, because the save dialog is modal. Harness's
        ' timer types the path while RunMacro is blocked.
        Harness.Answer("file:" & path)
        Global.Excel工具.M_Main.RunMacro("导出选定工作表为工作薄")
        Assert.That(IO.File.Exists(path))
        Dim book As Excel.Workbook = App.Workbooks.Open(path)
        Assert.That(book.Sheets(1).Name, [Is].EqualTo("报表"))
        ' Comparing the value arrays checks that the text and the number 12.5 survive the .xls
        ' round trip.
        Assert.That(book.Sheets(1).Range("A1:B2").Value, [Is].EqualTo(App.Workbooks(1).Sheets(1).Range("A1:B2").Value))
        Assert.That(book.Sheets(1).Range("B3").Formula, [Is].EqualTo("=B2*2"))
        ' The formula itself is kept, not just its result, and it evaluates to 25 again after
        ' opening.
        Assert.That(book.Sheets(1).Range("B3").Value, [Is].EqualTo(25))
    End Sub
End Class
