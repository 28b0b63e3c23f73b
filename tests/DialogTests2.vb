Imports Microsoft.Office.Interop
Imports NUnit.Framework
Imports M = Excel工具.M_Main

''' <summary>The second half of the dialog tools, each opened through the program on a sheet filled here.</summary>
<TestFixture>
Public Class DialogTests2
    Private Shared Function App() As Excel.Application
        Return Harness.App
    End Function

    Private Shared Function Open(Of T As Form)(ByVal tool As String) As T
        Return DialogTests.Open(Of T)(tool)
    End Function

    Private Shared Sub Press(ByVal b As Button, ByVal ParamArray answers() As String)
        If answers.Length > 0 Then Harness.Answer(answers)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    <Test>
    Public Sub TickedHiddenSheetsAreShown()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim hidden As Excel.Worksheet = book.Sheets.Add(After:=book.Sheets(1))
        hidden.Name = "隐藏"
        hidden.Visible = 0
        book.Sheets(1).Activate()
        Dim f = Open(Of Global.Excel工具.显示隐藏工作表)("显示隐藏工作表")
        f.L1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "隐藏").Checked = True
        Press(f.Button1)
        Assert.That(hidden.Visible, [Is].EqualTo(-1))
    End Sub

    <Test>
    Public Sub TicksGoIntoTheSelectionWithAList()
        Harness.NewBook()
        App.Range("A1:A2").Select()
        Dim f = Open(Of Global.Excel工具.批量插入勾和叉)("批量插入勾和叉")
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
        f.TitleRow_Nud.Value = 1
        f.Column_Nud.Value = 1
        Press(f.Button1)
        Assert.That(App.ActiveSheet.Range("A2:C5").Value, [Is].EqualTo(New Object(,) {{"甲", "一月", 1.0}, {"甲", "二月", 2.0}, {"乙", "一月", 3.0}, {"乙", "二月", 4.0}}))
    End Sub

    <Test>
    Public Sub SheetsAreAddedFromTheList()
        Dim book As Excel.Workbook = Harness.NewBook()
        Dim f = Open(Of Global.Excel工具.批量新建工作表)("批量新建工作表")
        f.BookAdd_chk.Checked = False
        f.L1.Items.Clear()
        f.L1.Items.AddRange(New Object() {"一月", "二月", "Sheet1"})
        Press(f.Button1)
        Assert.That(book.Sheets.Cast(Of Excel.Worksheet)().Select(Function(s) s.Name), [Is].EqualTo({"Sheet1", "一月", "二月"}), "a name already there is skipped")
    End Sub
End Class
