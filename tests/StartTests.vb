Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>
''' Checks the add-in as it comes up at start: the group menus built from ToolList.ini, a tool run
''' from its menu, and the behaviour after the trial has ended, which runs in a child process.
''' </summary>
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub RibbonListsTheTwelveGroupsWithTheirTools()
        ' Each ToolList.ini line is split at ●. Field 0 is the group caption and field 2 is the
        ' tool caption, which the menus must follow in file order.
        Dim lines = Global.Excel工具.M_Main.GetResourceText1("Excel工具.ToolList.ini").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split("●"c)).ToList()
        Dim groupMenu As ToolStripMenuItem = Harness.Window.MenuItem("JingdianMenuGroup1")
        ' Only items named "menu" followed by a digit count as groups. Other items in the same
        ' drop-down, such as Visible_btn, are left out.
        Dim groups = groupMenu.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Name Like "menu#*").ToList()
        Assert.That(groups.Select(Function(g) g.Text), [Is].EqualTo({"新增 功能", "合并 拆分", "插入 删除", "查找 筛选", "文本 填充", "导入 导出", "格式 美化", "行列 表格", "统计 汇总", "打印 其他", "单元格 批注", "文件 文件夹"}))
        For Each g In groups
            Dim tools = Harness.Window.MenuItem("JingdianMenuGroup1", g.Name).DropDownItems.OfType(Of ToolStripMenuItem)().Select(Function(i) i.Text)
            ' Each group's tools must equal, in order, the ini lines whose first field is that
            ' group's caption.
            Assert.That(tools, [Is].EqualTo(lines.Where(Function(l) l(0) = g.Text).Select(Function(l) l(2))), g.Text)
        Next
        ' sysMenu-3 holds the user's own tools. With none added, it shows only its three fixed
        ' entries.
        Dim own = Harness.Window.MenuItem("SysGroup", "sysMenu-3").DropDownItems.OfType(Of ToolStripMenuItem)().Select(Function(i) i.Text)
        Assert.That(own, [Is].EqualTo({"刷新菜单", "打开自己工具所在文件夹", "查看添加自己工具的方法"}), "自己的工具 on a new install")
    End Sub

    <Test>
    Public Sub ToolChosenFromItsGroupMenuRemovesInvisibleCharacters()
        Harness.NewBook()
        Dim app As Excel.Application = Harness.App
        app.Range("A1").Value = "a" & vbTab & "b"
        ' A2 has an inner line feed and a trailing carriage return, and both must go.
        app.Range("A2").Value = "c" & vbLf & "d" & vbCr
        app.Range("B1").Value = "123456" & vbTab & "789012"
        app.Range("A1:B2").Select()
        Harness.Window.MenuItem("JingdianMenuGroup1", "menu3", "删除不可见字符").PerformClick()
        Assert.That(app.Range("A1").Value, [Is].EqualTo("ab"))
        Assert.That(app.Range("A2").Value, [Is].EqualTo("cd"))
        ' B1's twelve digits must come back as the same text, not as a number.
        Assert.That(app.Range("B1").Value, [Is].EqualTo("123456789012"), "a long number stays text")
        ' Excel's Undo must restore the cells, so the tool leaves an undo step behind.
        app.Undo()
        Assert.That(app.Range("A1").Value, [Is].EqualTo("a" & vbTab & "b"), "Undo brings the cells back")
    End Sub

    <Test>
    Public Sub ExpiredTrialShowsTheRegistrationPromptAndRunsNoTool()
        ' Without the variable, this run is the parent. It reruns only this test in a child
        ' process, where Harness writes the trial file before the add-in starts. The child then
        ' takes the branch below.
        If Environment.GetEnvironmentVariable("EXCEL_TOOL_TRIAL_END") Is Nothing Then
            ' The program starts in a process of its own, in a fresh HOME, with the trial ended on 2000-01-01.
            Dim run As New ProcessStartInfo("mono", """" & GetType(StartTests).Assembly.Location & """ " & TestContext.CurrentContext.Test.FullName) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            ' A separate HOME keeps the child's settings apart from those of this run.
            run.EnvironmentVariables("HOME") = IO.Path.Combine(Harness.Temp, "expired-home")
            run.EnvironmentVariables("EXCEL_TOOL_TRIAL_END") = "20000101"
            Using p As Process = Process.Start(run)
                ' All output is read before WaitForExit, so the child cannot stall on a full
                ' output pipe.
                Dim out As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                ' The child's Program prints its counts last, so this passes only if the single
                ' filtered test passed there.
                Assert.That(out, Does.EndWith("1 passed, 0 failed" & Environment.NewLine), out)
            End Using
            Exit Sub
        End If
        Dim app As Excel.Application = Harness.App
        ' The value written to BackID.log by Harness must have reached the NewID setting when the
        ' add-in started.
        Assert.That(Global.Excel工具.M_Main.mGetSetting(Global.Excel工具.M_Main.NewID, ""), Does.StartWith("20000101"), "the start stores the trial's end date")
        app.Range("A1").Value = "a" & vbTab & "b"
        app.Range("A1").Select()
        ' Putting the tool on the quick bar and refreshing it makes button1 of QuickGroup run this
        ' tool.
        Global.Excel工具.M_Main.mSaveSetting("UseToolName", "删除不可见字符")
        Global.Excel工具.M_Main.RefreshUseTool()
        ' "OK" answers the first dialog. The empty reply closes the second one, unless that dialog
        ' has a button with no caption.
        Dim seen = Harness.Answer("OK", "")
        Dim item As ToolStripMenuItem = Harness.Window.MenuItem("JingdianMenuGroup1", "menu3", "删除不可见字符")
        ' After the trial has ended, tools in the group menus are disabled.
        Assert.That(item.Enabled, [Is].False, "group menus disable their tools")
        item.PerformClick()
        ' The quick bar button still leads to the tool, which shows its dialogs instead of
        ' running.
        Harness.Window.MenuItem("QuickGroup", "button1").PerformClick()
        Assert.That(seen.Count, [Is].EqualTo(2), "the trial message, then the registration prompt")
        Assert.That(seen(1), Does.Contain("注册"))
        ' A1 keeps its tab, so the tool made no change.
        Assert.That(app.Range("A1").Value, [Is].EqualTo("a" & vbTab & "b"), "the tool did not run")
    End Sub
End Class
