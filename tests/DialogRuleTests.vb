Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>The rules the first dialogs rest on: the conditions of 多功能筛选, the decimals of 生成随机数 and the
''' separators of 拆分成多行.</summary>
<TestFixture>
Public Class DialogRuleTests
    Private Shared ReadOnly Cells As Object(,) = {{"名"}, {"苹果"}, {""}, {"apple"}, {"123"}, {"青苹果2"}}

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
        Dim visible = Enumerable.Range(2, 5).Where(Function(r) Not CBool(app.ActiveSheet.Rows(r).Hidden)).Select(Function(r) CStr(app.Range("A" & r).Value))
        Assert.That(String.Join(" ", visible), [Is].EqualTo(shown))
    End Sub

    <TestCase(0, "^\d+$")>
    <TestCase(2, "^\d+\.\d{1,2}$|^\d+$")>
    Public Sub RandomDecimals(ByVal decimals As Integer, ByVal pattern As String)
        Harness.NewBook()
        Harness.App.Range("A1:A20").Select()
        Dim f = DialogTests.Open(Of Global.Excel工具.生成随机数)("生成随机数")
        f.Min_Nud.Value = 5
        f.Max_Nud.Value = 9
        f.Decimal_Nud.Value = decimals
        f.Repeat_Chk.Checked = False
        f.Button1.PerformClick()
        For Each v As Object In CType(Harness.App.Range("A1:A20").Value, Object(,))
            Assert.That(CDbl(v), [Is].InRange(5.0, 9.0))
            Assert.That(CStr(v), Does.Match(pattern))
        Next
    End Sub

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
        Assert.That(made.UsedRange.Rows.Count, [Is].EqualTo(rows + 1))
        Assert.That(made.Range("A2").Value, [Is].EqualTo("张"))
    End Sub
End Class
