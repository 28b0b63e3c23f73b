Imports Microsoft.Office.Interop
Imports NUnit.Framework
Imports M = Excel工具.M_Main

''' <summary>What the add-in offers besides its dialogs: modifier-key clicks, the .xla macros, hot keys, right-click
''' menus, the system tools and the ribbon's menus, each through the program's own joining.</summary>
<TestFixture>
Public Class SystemTests
    ''' <summary>
    ''' Virtual-key codes, as Harness.WithKeys lists them: 16 Shift, 17 Ctrl, 18 Alt.
    ''' </summary>
    Private Const Shift As Byte = 16, Ctrl As Byte = 17, Alt As Byte = 18

    Private Shared Function App() As Excel.Application
        Return Harness.App
    End Function

    Private Shared Sub FillTabs()
        ' Most tool tests start from this state: A1 holds a tab and is selected. If A1 turns into
        ' "ab", the tool ran.
        App.Range("A1").Value = "a" & vbTab & "b"
        App.Range("A1").Select()
    End Sub

    <Test>
    Public Sub ShiftClickAddsAToolToTheQuickBarAndRemovesItAgain()
        Harness.NewBook()
        ' The quick bar starts with one tool, so the Shift-click appends a second line.
        M.mSaveSetting("UseToolName", "自动筛选")
        ' Holding Shift turns the menu choice into adding the tool to UseToolName instead of
        ' running it.
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Shift)
        Application.DoEvents()
        ' Entries in UseToolName are joined by line feeds, in the order they were added.
        Assert.That(M.mGetSetting("UseToolName"), [Is].EqualTo("自动筛选" & vbLf & "删除不可见字符"))
        ' The new entry becomes button2, with its caption shortened to the first three and last
        ' two characters around an ellipsis.
        Assert.That(Harness.Window.MenuItem("QuickGroup", "button2").Text, [Is].EqualTo("删除不…字符"))
        ' Shift-clicking the quick bar button removes its tool again and leaves the first entry.
        Harness.WithKeys(Sub() Harness.Click("QuickGroup", "button2"), Shift)
        Application.DoEvents()
        Assert.That(M.mGetSetting("UseToolName"), [Is].EqualTo("自动筛选"))
    End Sub

    <Test>
    Public Sub CtrlClickShowsTheToolsHelpInsteadOfRunningIt()
        Harness.NewBook()
        FillTabs()
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Ctrl)
        ' With no help file present, a toast says so. A1 keeping its tab shows the tool itself did
        ' not run.
        Assert.That(Harness.Toasts(), Has.Some.Contains("未找到对应的帮助文件"))
        Assert.That(App.Range("A1").Value, [Is].EqualTo("a" & vbTab & "b"))
    End Sub

    <Test>
    Public Sub CtrlShiftClickOffersTheFastMenuWhoseEntryOpensTheHotKeyWindow()
        Harness.NewBook()
        ' Ctrl and Shift together bring up the temporary command bar TmpCommandBar instead of
        ' running the tool.
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Ctrl, Shift)
        Dim entry = App.CommandBars("TmpCommandBar").Controls.Cast(Of Microsoft.Office.Core.CommandBarButton)().First(Function(c) c.Caption = "设置快捷键")
        ' RunAction calls the command bar entry as a click would. The hot-key window then opens
        ' with the clicked tool filled in.
        Harness.Window.RunAction(entry)
        ' Single() also fails if more than one hot-key window is open.
        Dim form = Application.OpenForms.OfType(Of Global.Excel工具.a_快捷键)().Single()
        Assert.That(form.ToolName_Com.Text, [Is].EqualTo("删除不可见字符"))
    End Sub

    <Test>
    Public Sub AltClickRunsTheToolOnEverySheetAfterAsking()
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets.Add(After:=book.Sheets(1))
        ' Every sheet gets the tab value, so a run on each sheet can be seen.
        For Each s As Excel.Worksheet In book.Sheets
            s.Range("A1").Value = "x" & vbTab & "y"
        Next
        ' Alt asks first, and Yes runs the tool on every sheet of the workbook.
        Harness.Answer("Yes")
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Alt)
        Assert.That(book.Sheets(1).Range("A1").Value, [Is].EqualTo("xy"))
        Assert.That(book.Sheets(2).Range("A1").Value, [Is].EqualTo("xy"))
        book.Sheets(1).Range("A1").Value = "x" & vbTab & "y"
        ' Ctrl+Alt asks whether to run on a folder. Answering No stops there, with one dialog seen
        ' and A1 unchanged.
        Dim seen = Harness.Answer("No")
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Ctrl, Alt)
        Assert.That(seen.Count, [Is].EqualTo(1), "Ctrl+Alt asks whether to run on a folder")
        Assert.That(book.Sheets(1).Range("A1").Value, [Is].EqualTo("x" & vbTab & "y"), "No runs nothing")
        Dim dir As String = IO.Path.Combine(Harness.Temp, "批量运行")
        IO.Directory.CreateDirectory(dir)
        ' A2:A3 are filled, then A1:A2 is selected before saving. The file therefore stores a
        ' selection that leaves A3 out.
        book.Sheets(1).Range("A2:A3").Value = "x" & vbTab & "y"
        book.Sheets(1).Range("A1:A2").Select()
        book.SaveAs(IO.Path.Combine(dir, "一.xlsx"))
        ' The book is closed, so the folder run opens the file itself.
        book.Close()
        ' Three replies, in order: Yes to the folder question, the folder path typed into the
        ' input box, then No to the question after that.
        Harness.Answer("Yes", "text:" & dir, "No")
        Harness.WithKeys(Sub() Harness.Click("JingdianMenuGroup1", "menu3", "删除不可见字符"), Ctrl, Alt)
        Dim saved As Excel.Worksheet = App.Workbooks.Open(IO.Path.Combine(dir, "一.xlsx")).Sheets(1)
        ' A1 and A2 are cleaned while A3 keeps its tab. So the folder run used the selection
        ' stored in the file and saved the result back.
        Assert.That(saved.Range("A1:A3").Value, [Is].EqualTo(New Object(,) {{"xy"}, {"xy"}, {"x" & vbTab & "y"}}), "the file's saved selection is what the tool works on")
    End Sub

    <Test>
    Public Sub HotKeyAndF8RunTheirTools()
        Harness.NewBook()
        App.Range("A1:B1").Value = New Object() {"甲", "乙"}
        App.Range("A1:B1").Select()
        ' Press clicks the status bar and focuses the grid first, so the keys reach the host
        ' window.
        Harness.Press(Ctrl, Shift, CByte(Asc("C")))
        ' The texts of the two selected cells are joined by a tab.
        Assert.That(Clipboard.GetText(), [Is].EqualTo("甲" & vbTab & "乙"), "Ctrl+Shift+C copies the text")
        ' F8 is virtual key 119 and runs the tool named in the LaseUsed setting.
        M.mSaveSetting("LaseUsed", "删除不可见字符")
        FillTabs()
        Harness.Press(119)
        Assert.That(App.Range("A1").Value, [Is].EqualTo("ab"), "F8 runs the last tool")
        App.Range("A5").Value = 5
        App.Range("A2").Select()
        ' Key 40 is Down. From A2, with A3:A4 empty and A5 filled, the selection extends to A5.
        Harness.Press(Ctrl, Shift, 40)
        Assert.That(App.Selection.Address, [Is].EqualTo("$A$2:$A$5"), "Ctrl+Shift+Down selects to the last row")
    End Sub

    <Test>
    Public Sub ToolAddedToTheRowMenuRunsFromARightClickOnTheRowHeader()
        Harness.NewBook()
        FillTabs()
        App.Range("C3").Select()
        ' The tool is saved under the row right-click menu's key, and RefreshMenus rebuilds the
        ' menus so the row header menu holds it.
        M.mSaveSetting("Excel工具-整行右键", "删除不可见字符")
        M.RefreshMenus()
        Application.DoEvents()
        Dim grid As DataGridView = Harness.Window.Grid
        ' The point lies inside the row header: half its width across, and 5 pixels into the first
        ' row.
        Dim at As New Drawing.Point(grid.RowHeadersWidth \ 2, grid.GetRowDisplayRectangle(0, False).Y + 5)
        ' The right-click on the header selects the whole of row 1 and opens the row menu.
        Harness.ClickAt(grid, at, True)
        Assert.That(App.Selection.Address, [Is].EqualTo("$1:$1"), "the row is selected")
        ' This left click, 40 pixels right and 12 down from the right-click point, is expected to
        ' land on the added tool's entry in the menu.
        Harness.ClickAt(grid, at + New Drawing.Size(40, 12))
        Assert.That(App.Range("A1").Value, [Is].EqualTo("ab"), "the row bar's tool ran")
        ' Clearing the setting and refreshing restores the row menu, so later tests do not inherit
        ' the entry.
        M.mSaveSetting("Excel工具-整行右键", "")
        M.RefreshMenus()
    End Sub

    <Test>
    Public Sub OpenedBooksAreRecentFilesAndFavouritesCanBeAddedAndRemoved()
        ' The & in the file name must survive unchanged in the Tag, even though & is a mnemonic
        ' sign in menu captions.
        Dim path As String = IO.Path.Combine(Harness.Temp, "R&D常用.xlsx")
        Harness.NewBook().SaveAs(path)
        ' Closing and then opening the book records it as recently used.
        App.ActiveWorkbook.Close()
        App.Workbooks.Open(path)
        ' Recent-file items carry an IRibbonControl in their Tag, and its own Tag is the full
        ' path.
        Assert.That(Harness.Window.MenuItem("SysGroup", "sysMenu-4").DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Tag).OfType(Of Microsoft.Office.Core.IRibbonControl)().Select(Function(c) c.Tag), Has.Member(path))
        Harness.Click("SysGroup", "sysMenu-1", "添加当前表格为常用")
        Assert.That(M.mGetSetting("Excel工具_常用文件"), Does.Contain(path))
        ' Favourites are found the same way, by the path in their ribbon control's Tag.
        Dim fav = Harness.Window.MenuItem("SysGroup", "sysMenu-1").DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(i) CType(i.Tag, Microsoft.Office.Core.IRibbonControl).Tag = path)
        ' Shift-clicking a favourite removes it from the saved list instead of opening it.
        Harness.WithKeys(Sub() fav.PerformClick(), Shift)
        Assert.That(M.mGetSetting("Excel工具_常用文件"), Does.Not.Contain(path), "Shift-click removes it")
        Harness.Click("SysGroup", "sysMenu-4", "清空最近使用")
        ' Clearing the recent files leaves RecentUseBook as an empty string.
        Assert.That(M.mGetSetting("RecentUseBook"), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub BookNavigationActivatesASheetOfAnotherBook()
        Dim first As Excel.Workbook = Harness.NewBook()
        first.Sheets.Add(After:=first.Sheets(1)).Name = "目标"
        App.Workbooks.Add()
        ' sysMenu-5 lists open books by name, each with a submenu of its sheets. Choosing a sheet
        ' activates that book and sheet together.
        Harness.Click("SysGroup", "sysMenu-5", first.Name, "目标")
        Assert.That(App.ActiveWorkbook.Name, [Is].EqualTo(first.Name))
        Assert.That(App.ActiveSheet.Name, [Is].EqualTo("目标"))
    End Sub

    <Test>
    Public Sub CustomFunctionGoesIntoTheActiveCell()
        Harness.NewBook()
        App.Range("C3").Select()
        ' The entry is found by its caption starting with SoHB, the name of the function it
        ' inserts.
        Dim item = Harness.Window.MenuItem("SysGroup", "sysMenu-7").DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text Like "SoHB*")
        item.PerformClick()
        ' The function goes into the active cell C3 as a formula with empty parentheses.
        Assert.That(App.Range("C3").Formula, [Is].EqualTo("=SoHB()"))
    End Sub

    <Test>
    Public Sub ExpandButtonSwapsTheGroupMenusForOneMenu()
        Assert.That(Harness.Window.MenuItem("JingdianMenuGroup1", "menu1"), [Is].Not.Null)
        ' Visible_btn swaps the separate group menus for one ToolsMenu that holds them. A second
        ' press brings the separate menus back.
        Harness.Click("JingdianMenuGroup1", "Visible_btn")
        Application.DoEvents()
        Assert.That(Harness.Window.MenuItem("JingdianMenuGroup1", "menu1"), [Is].Null)
        Assert.That(Harness.Window.MenuItem("JingdianMenuGroup1", "ToolsMenu", "menu3", "删除不可见字符"), [Is].Not.Null)
        Harness.Click("JingdianMenuGroup1", "Visible_btn")
        Application.DoEvents()
        Assert.That(Harness.Window.MenuItem("JingdianMenuGroup1", "menu1"), [Is].Not.Null)
    End Sub

    <Test>
    Public Sub SidebarCheckBoxDocksTheBarWhoseButtonsRunTools()
        Harness.NewBook()
        FillTabs()
        M.mSaveSetting("UseToolName", "删除不可见字符")
        Harness.Click("QuickGroup", "Sidebar_Chk")
        ' mBar is the sidebar held by ThisAddIn. A non-null Parent means it is docked in the
        ' window.
        Dim bar As Global.Excel工具.Sidebar = Global.Excel工具.Globals.ThisAddIn.mBar
        Assert.That(bar.Parent, [Is].Not.Null, "docked in the window")
        ' Sidebar buttons carry their tool's name in Tag.
        Dim button As ToolStripItem = bar.ToolStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) CStr(i.Tag) = "删除不可见字符")
        ' OnItemClicked is protected, so it is invoked through reflection. That raises ItemClicked
        ' as a real click on the button would.
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar.ToolStrip1, {New ToolStripItemClickedEventArgs(button)})
        Assert.That(App.Range("A1").Value, [Is].EqualTo("ab"))
        Harness.Click("QuickGroup", "Sidebar_Chk")
        ' Unticking the box hides the bar and stores "False" under 快捷工具栏-显示.
        Assert.That(M.mGetSetting("快捷工具栏-显示"), [Is].EqualTo("False"))
    End Sub

    <Test>
    Public Sub FloatingBarShowsAndHides()
        Harness.NewBook()
        ' SysButton0000 toggles the floating 标签 form: one open after the first click, none after
        ' the second.
        Harness.Click("SysGroup", "sysbutton2-2", "SysButton0000")
        Assert.That(Application.OpenForms.OfType(Of Global.Excel工具.标签)().Count(), [Is].EqualTo(1))
        Harness.Click("SysGroup", "sysbutton2-2", "SysButton0000")
        Assert.That(Application.OpenForms.OfType(Of Global.Excel工具.标签)().Count(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub SupportWindowsOpenFromTheSettingsMenu()
        ' Each settings-menu caption is paired with the form type that choosing it must show.
        Dim windows As New Dictionary(Of String, Type) From {{"搜索工具", GetType(Global.Excel工具.a_搜索工具)}, {"常用工具排序", GetType(Global.Excel工具.a_常用工具排序)},
            {"快捷键", GetType(Global.Excel工具.a_快捷键)}, {"右键菜单管理", GetType(Global.Excel工具.a_右键菜单管理)}, {"帮助", GetType(Global.Excel工具.help)}, {"关于", GetType(Global.Excel工具.a_关于)}}
        For Each kv In windows
            Harness.Click("SysGroup", "Setting_Menu", kv.Key)
            ' A form of that type must be visible, not just created.
            Assert.That(Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType() Is kv.Value AndAlso f.Visible), kv.Key)
        Next
        ' NewBook disposes the forms opened here.
        Harness.NewBook()
    End Sub

    <Test>
    Public Sub ReopenCloseOthersAndBackUpWorkOnTheOpenBooks()
        Dim path As String = IO.Path.Combine(Harness.Temp, "重开.xlsx")
        Dim book As Excel.Workbook = Harness.NewBook()
        book.Sheets(1).Range("A1").Value = "已保存"
        book.SaveAs(path)
        ' A1 is changed after saving and left unsaved, so reopening must bring back the saved
        ' text.
        book.Sheets(1).Range("A1").Value = "未保存"
        App.Workbooks.Add()
        ' The saved book is activated because 重新打开当前表格 works on the active workbook.
        book.Activate()
        Global.Excel工具.M_Main.RunMacro("重新打开当前表格")
        Assert.That(App.ActiveWorkbook.Sheets(1).Range("A1").Value, [Is].EqualTo("已保存"))
        Global.Excel工具.M_Main.RunMacro("备份打开的表格")
        ' The backup lands in the Backup folder that Harness.StartAddIn set, named with a prefix
        ' and an underscore before the book's own name.
        Assert.That(IO.Directory.GetFiles(IO.Path.Combine(Harness.Temp, "Backup"), "*_重开.xlsx").Length, [Is].EqualTo(1))
        Global.Excel工具.M_Main.RunMacro("关闭其他表格")
        ' 关闭其他表格 leaves only the active, reopened workbook open.
        Assert.That(App.Workbooks.Count, [Is].EqualTo(1))
        Assert.That(App.ActiveWorkbook.Name, [Is].EqualTo("重开.xlsx"))
    End Sub

    <Test>
    Public Sub BordersPlainTextAndFilteredRowsFromTheSystemTools()
        Harness.NewBook()
        App.Range("A1:B3").Value = New Object(,) {{"名", "数"}, {"甲", 1}, {"乙", 2}}
        App.Range("A1:B3").Select()
        M.RunMacro("智能加边框")
        ' The first run puts a line on the checked border (LineStyle 1). The second run takes it
        ' off, which gives -4142.
        Assert.That(App.Range("B3").Borders(10).LineStyle, [Is].EqualTo(1))
        M.RunMacro("智能加边框")
        Assert.That(App.Range("B3").Borders(10).LineStyle, [Is].EqualTo(-4142), "a second run takes them off")
        App.Range("A2").Select()
        M.RunMacro("自动筛选")
        ' With A2 active, the filter leaves row 3 hidden.
        Assert.That(App.ActiveSheet.Rows(3).Hidden, [Is].True)
        M.RunMacro("复制筛选结果到新表")
        ' Copying the filtered result keeps only the header and the visible row. The number comes
        ' back as the Double 1.0.
        Assert.That(App.ActiveWorkbook.Sheets(1).Range("A1:B2").Value, [Is].EqualTo(New Object(,) {{"名", "数"}, {"甲", 1.0}}))
    End Sub

    <Test>
    Public Sub TopMostAndEyeCareToggle()
        Harness.NewBook()
        M.RunMacro("表格置顶")
        ' 表格置顶 toggles TopMost on the host window, so two runs turn it on and then off.
        Assert.That(Harness.Window.TopMost, [Is].True)
        M.RunMacro("表格置顶")
        Assert.That(Harness.Window.TopMost, [Is].False)
        M.RunMacro("护眼模式")
        ' 护眼模式 opens four 高亮 forms, and a second run closes every one of them.
        Assert.That(Application.OpenForms.OfType(Of Global.Excel工具.高亮)().Count(), [Is].EqualTo(4))
        M.RunMacro("护眼模式")
        Assert.That(Application.OpenForms.OfType(Of Global.Excel工具.高亮)().Count(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub AMissingWindowsProgramShowsItsError()
        Harness.NewBook()
        ' The 记事本 entry starts a Windows program. Where that program is absent, the error appears
        ' as a toast, so any open toast passes.
        Harness.Click("SysGroup", "sysMenu-2", "dynamicMenu000", "记事本")
        Assert.That(Harness.Toasts().Count, [Is].GreaterThan(0))
    End Sub
End Class
