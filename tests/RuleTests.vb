Imports NUnit.Framework

''' <summary>The rules the ToolMoudle tools rest on: FormatTime's date spellings and EEVAL's expressions.</summary>
<TestFixture>
Public Class RuleTests
    ''' <summary>
    ''' One ToolMoudle instance is shared by every case in the fixture.
    ''' </summary>
    Private ReadOnly Tools As New Global.Excel工具.ToolMoudle

    ''' <summary>
    ''' For a year-month text, a day of 0 expects the month's last day (29 in the February case). A
    ''' positive day such as 5 picks that day. Texts that already name a day keep it.
    ''' </summary>
    <TestCase("20200315", 1, "2020-03-15")>
    <TestCase("2020年3月15日", 1, "2020-03-15")>
    <TestCase("二〇二〇年三月十五日", 1, "2020-03-15")>
    <TestCase("贰零贰零年叁月拾伍日", 1, "2020-03-15")>
    <TestCase("2020.3.15", 1, "2020-03-15")>
    <TestCase("202002", 0, "2020-02-29")>
    <TestCase("2020年2月", 0, "2020-02-29")>
    <TestCase("2020年2月", 5, "2020-02-05")>
    <TestCase("2020", 1, "2020-01-01")>
    <TestCase("2020-3-15 8", 1, "2020-03-15 08:00")>
    Public Sub DateSpellings(ByVal text As String, ByVal day As Integer, ByVal expected As String)
        ' A fresh workbook is opened before each case, so the call always runs with an active
        ' Excel workbook.
        Harness.NewBook()
        ' Expected values are parsed with the invariant culture, so the yyyy-MM-dd spellings read
        ' the same under any machine locale.
        Assert.That(Tools.FormatTime(text, day), [Is].EqualTo(Date.Parse(expected, Globalization.CultureInfo.InvariantCulture)))
    End Sub

    <TestCase("3×4+5", 17.0)>
    <TestCase("（1+2）÷3", 1.0)>
    <TestCase("2^3", 8.0)>
    <TestCase("2^(1+2)", 8.0)>
    <TestCase("sqrt(16)+abs(-1)", 5.0)>
    <TestCase("总价12+3元", 15.0)>
    <TestCase("max(1,7)-min(2,3)", 5.0)>
    <TestCase("中文", -9999.0)>
    Public Sub Expressions(ByVal text As String, ByVal expected As Double)
        Harness.NewBook()
        ' Results are doubles, so they are compared within 1e-6, as in the division case.
        Assert.That(Tools.EEVAL(text), [Is].EqualTo(expected).Within(0.000001))
    End Sub

    <Test>
    Public Sub PiAndConstants()
        Harness.NewBook()
        Assert.That(Tools.EEVAL("2*pi"), [Is].EqualTo(2 * Math.PI).Within(0.000001))
    End Sub
End Class
