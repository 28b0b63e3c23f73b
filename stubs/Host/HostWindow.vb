' Stand-in for Excel's main window: the active workbook's sheets in a grid with sheet tabs, a status bar, a File
' menu, docked task panes, and the add-in's ribbon rendered as menus from its customUI XML, every callback called by
' name on the ribbon object. Not Excel; see README.
Imports System.Reflection
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Namespace ExcelHost

    Public Class HostWindow
        Inherits Form
        Implements IRibbonUI

        Private Shared ReadOnly NS As XNamespace = "http://schemas.microsoft.com/office/2006/01/customui"
        Public ReadOnly App As Excel.Application
        Public ReadOnly Menus As New MenuStrip With {.Dock = DockStyle.Top}
        Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersWidth = 60}
        Private ReadOnly mTabs As New ToolStrip With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly mStatus As New StatusStrip
        Private ReadOnly mStatusText As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly mPanes As New Panel With {.Dock = DockStyle.Right, .Width = 0}
        Private ReadOnly mTimer As New Timer With {.Interval = 200}
        Private mRibbon As Object
        Private mXml As XElement
        Private mFileMenuCount As Integer
        Private mStamp As Integer = -1
        Private mSyncing As Boolean
        Private ReadOnly mDynamic As New Dictionary(Of ToolStripItem, Action)

        Public Sub New(ByVal app As Excel.Application)
            Me.App = app
            Text = "Excel"
            Size = New Size(1100, 700)
            StartPosition = FormStartPosition.CenterScreen
            KeyPreview = True
            mStatus.Items.Add(mStatusText)
            Controls.AddRange({Grid, mPanes, mTabs, mStatus, Menus})
            MainMenuStrip = Menus
            BuildFileMenu()
            app.Hwnd = Handle.ToInt32()
            Excel.Window.CellScreenRect = AddressOf CellScreenRect
            AddHandler Grid.CellValueNeeded, AddressOf Grid_CellValueNeeded
            AddHandler Grid.CellValuePushed, AddressOf Grid_CellValuePushed
            AddHandler Grid.SelectionChanged, AddressOf Grid_SelectionChanged
            AddHandler Grid.CellFormatting, AddressOf Grid_CellFormatting
            AddHandler Grid.CellPainting, AddressOf Grid_CellPainting
            AddHandler Grid.CellMouseDown, AddressOf Grid_CellMouseDown
            AddHandler Grid.MouseDown, AddressOf Grid_MouseDown
            AddHandler KeyDown, AddressOf Host_KeyDown
            AddHandler mTimer.Tick, Sub() Refresh_IfChanged()
            AddHandler CommandBars.Popup, AddressOf ShowCommandBar
            AddHandler Microsoft.Office.Tools.CustomTaskPaneCollection.Changed, AddressOf DockPanes
            mTimer.Start()
            Refresh_IfChanged()
        End Sub

        Private Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short

        ''' <summary>As Excel's tabs: a click selects the sheet alone, Ctrl+click adds it to the selected sheets or takes
        ''' it out, Shift+click selects the run from the active sheet; a right-click keeps a group it falls in.</summary>
        Private Sub TabClicked(ByVal sh As Excel.Worksheet, ByVal right As Boolean)
            Dim win As Excel.Window = sh.Book.Win
            Dim grouped As List(Of Excel.Worksheet) = win.SelectedSheets.List.ToList()
            If GetKeyState(17) < 0 Then
                If grouped.Contains(sh) AndAlso grouped.Count > 1 Then
                    grouped.Remove(sh)
                    If sh Is Sheet Then grouped(0).Activate()
                    win.Selected = grouped
                Else
                    sh.Select(False)
                End If
            ElseIf GetKeyState(16) < 0 Then
                Dim a As Integer = Sheet.Index - 1, z As Integer = sh.Index - 1
                win.Selected = sh.Book.SheetList.GetRange(Math.Min(a, z), Math.Abs(a - z) + 1).Where(Function(x) x.Visible = -1).ToList()
            ElseIf right AndAlso grouped.Contains(sh) Then
                sh.Activate()
            Else
                sh.Select()
            End If
        End Sub

#Region "File menu"
        Private Sub BuildFileMenu()
            Dim file As New ToolStripMenuItem("文件(&F)")
            file.DropDownItems.Add("新建", Nothing, Sub() App.Workbooks.Add())
            file.DropDownItems.Add("打开...", Nothing, Sub()
                                                          Dim f As Object = App.GetOpenFilename("Excel 文件 (*.xls*;*.csv;*.txt),*.xls*;*.csv;*.txt", , "打开", , True)
                                                          If IsArray(f) Then
                                                              For Each p As Object In f
                                                                  Run(Sub() App.Workbooks.Open(CStr(p)))
                                                              Next
                                                          End If
                                                      End Sub)
            file.DropDownItems.Add("保存", Nothing, Sub() Run(Sub() CType(App.ActiveWorkbook, Excel.Workbook).Save()))
            file.DropDownItems.Add("另存为...", Nothing, Sub()
                                                          Dim f As Object = App.GetSaveAsFilename(App.ActiveWorkbook.Name, "Excel 工作簿 (*.xlsx),*.xlsx")
                                                          If Not TypeOf f Is Boolean Then Run(Sub() CType(App.ActiveWorkbook, Excel.Workbook).SaveAs(f))
                                                      End Sub)
            file.DropDownItems.Add("关闭", Nothing, Sub() Run(Sub() CType(App.ActiveWorkbook, Excel.Workbook).Close()))
            Dim edit As New ToolStripMenuItem("编辑(&E)")
            edit.DropDownItems.Add("撤消", Nothing, Sub() Run(Sub() App.Undo()))
            Menus.Items.Add(file)
            Menus.Items.Add(edit)
            mFileMenuCount = Menus.Items.Count
        End Sub

        Private Sub Run(ByVal action As Action)
            Try
                action()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Microsoft Excel")
            End Try
            Refresh_IfChanged()
        End Sub
#End Region

#Region "Grid"
        Private ReadOnly Property Sheet As Excel.Worksheet
            Get
                Return App.ActiveSheet
            End Get
        End Property

        Private Sub Refresh_IfChanged()
            If mStamp = Excel.Application.Stamp Then Exit Sub
            mStamp = Excel.Application.Stamp
            mStatusText.Text = If(TypeOf App.StatusBar Is Boolean, "就绪", CStr(App.StatusBar))
            Dim book As Excel.Workbook = App.ActiveWorkbook
            Text = If(book Is Nothing, "Excel", book.Name & " - Excel")
            mTabs.Items.Clear()
            If book Is Nothing Then
                Grid.RowCount = 0
                Exit Sub
            End If
            Dim grouped As List(Of Excel.Worksheet) = book.Win.SelectedSheets.List
            For Each s As Excel.Worksheet In book.Sheets
                If s.Visible <> -1 Then Continue For
                Dim sh As Excel.Worksheet = s
                Dim b As New ToolStripButton(s.Name) With {.Checked = grouped.Contains(s)}
                If s Is Sheet Then b.Font = New Font(b.Font, FontStyle.Bold)
                AddHandler b.MouseDown, Sub(o, e)
                                            Run(Sub() TabClicked(sh, e.Button = MouseButtons.Right))
                                            If e.Button = MouseButtons.Right Then ShowCommandBar(App.CommandBars("ply"))
                                        End Sub
                mTabs.Items.Add(b)
            Next
            Dim used As Excel.Range = Sheet.UsedRange
            ' The grid holds only the used range plus 20 rows and 5 columns, and at least 60 rows
            ' and 26 columns, so cells further out cannot be reached by scrolling, unlike Excel's
            ' sheet of 1048576 rows and 16384 columns.
            Dim rows As Integer = Math.Max(used.Row + used.Rows.Count + 20, 60)
            Dim cols As Integer = Math.Max(used.Column + used.Columns.Count + 5, 26)
            mSyncing = True
            If Grid.ColumnCount <> cols Then
                Grid.Columns.Clear()
                For c As Integer = 1 To cols
                    Grid.Columns.Add(Excel.Range.ColName(c), Excel.Range.ColName(c))
                    Grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End If
            If Grid.RowCount <> rows Then Grid.RowCount = rows
            ' Row numbers and row hiding are applied to the first 500 grid rows only; rows after
            ' those show no number and stay visible even when they are hidden on the sheet.
            For r As Integer = 0 To Math.Min(rows, 500) - 1
                Grid.Rows(r).HeaderCell.Value = CStr(r + 1)
                ' A hidden row or column that holds the grid's current cell is still shown here,
                ' where Excel hides it regardless of the active cell.
                Grid.Rows(r).Visible = Not CBool(Sheet.Rows(r + 1).Hidden) OrElse (Grid.CurrentCell IsNot Nothing AndAlso Grid.CurrentCell.RowIndex = r)
            Next
            For c As Integer = 0 To cols - 1
                Grid.Columns(c).Visible = Not CBool(Sheet.Columns(c + 1).Hidden) OrElse (Grid.CurrentCell IsNot Nothing AndAlso Grid.CurrentCell.ColumnIndex = c)
            Next
            ShowSelection()
            mSyncing = False
            Grid.Invalidate()
        End Sub

        Private Sub ShowSelection()
            Dim sel As Object = App.Selection
            If Not TypeOf sel Is Excel.Range Then Exit Sub
            Grid.ClearSelection()
            Dim act As Excel.Range = App.ActiveCell
            If act.Row <= Grid.RowCount AndAlso act.Column <= Grid.ColumnCount Then Grid.CurrentCell = Grid(act.Column - 1, act.Row - 1)
            For Each a As Excel.Range In CType(sel, Excel.Range).Areas
                For r As Integer = a.Row To Math.Min(a.Row + a.Rows.Count - 1, Grid.RowCount)
                    For c As Integer = a.Column To Math.Min(a.Column + a.Columns.Count - 1, Grid.ColumnCount)
                        Grid(c - 1, r - 1).Selected = True
                    Next
                Next
            Next
        End Sub

        ''' <summary>Where a cell shows on the screen; rows and columns beyond the grid continue at the last one's size.</summary>
        Private Function CellScreenRect(ByVal row As Integer, ByVal col As Integer) As System.Drawing.Rectangle
            Dim r As Integer = Math.Min(row, Grid.RowCount) - 1, c As Integer = Math.Min(col, Grid.ColumnCount) - 1
            Dim first As Integer = Math.Max(0, Grid.FirstDisplayedScrollingRowIndex)
            Dim x As Integer = Grid.RowHeadersWidth - Grid.HorizontalScrollingOffset
            For i As Integer = 0 To c - 1
                If Grid.Columns(i).Visible Then x += Grid.Columns(i).Width
            Next
            Dim y As Integer = Grid.ColumnHeadersHeight
            For i As Integer = Math.Min(first, r) To Math.Max(first, r) - 1
                If Grid.Rows(i).Visible Then y += If(r >= first, 1, -1) * Grid.Rows(i).Height
            Next
            Dim w As Integer = Grid.Columns(c).Width, h As Integer = Grid.Rows(r).Height
            x += (col - 1 - c) * w
            y += (row - 1 - r) * h
            Return New System.Drawing.Rectangle(Grid.PointToScreen(New Point(x, y)), New Size(w, h))
        End Function

        Private Sub Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            If App.ActiveSheet Is Nothing Then Exit Sub
            e.Value = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Text
        End Sub

        ''' <summary>A cell's fill and font colour, bold, italic and underline.</summary>
        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If App.ActiveSheet Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim c As Excel.Range = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1)
            If CInt(c.Interior.ColorIndex) <> -4142 Then e.CellStyle.BackColor = ColorTranslator.FromOle(CInt(c.Interior.Color))
            e.CellStyle.ForeColor = ColorTranslator.FromOle(CInt(c.Font.Color))
            ' Only an underline value of 2 (single) is drawn; a double underline shows as none.
            Dim style As FontStyle = If(CBool(c.Font.Bold), FontStyle.Bold, FontStyle.Regular) Or If(CBool(c.Font.Italic), FontStyle.Italic, FontStyle.Regular) Or If(CInt(c.Font.Underline) = 2, FontStyle.Underline, FontStyle.Regular)
            If style <> FontStyle.Regular Then e.CellStyle.Font = New Font(Grid.Font, style)
            ' Alignments other than center and right keep the grid's default left alignment, so a
            ' number under General alignment appears at the left, where Excel puts it at the
            ' right.
            Select Case CInt(c.HorizontalAlignment)
                Case -4108 : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case -4152 : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
        End Sub

        ''' <summary>A merged area shows as one box with its first cell's text; a cell with a comment gets a red corner.</summary>
        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If App.ActiveSheet Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim c As Excel.Range = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1)
            Dim hasComment As Boolean = c.Comment IsNot Nothing
            If CBool(c.MergeCells) Then
                Dim m As Excel.Range = c.MergeArea
                Dim isFirst As Boolean = m.Row = c.Row AndAlso m.Column = c.Column
                e.PaintBackground(e.CellBounds, e.State.HasFlag(DataGridViewElementStates.Selected))
                If isFirst Then e.PaintContent(e.CellBounds)
                Dim b As System.Drawing.Rectangle = e.CellBounds
                Dim lastRow As Boolean = c.Row = m.Row + m.Rows.Count - 1, lastCol As Boolean = c.Column = m.Column + m.Columns.Count - 1
                Using back As New SolidBrush(e.CellStyle.BackColor)
                    If Not lastRow Then e.Graphics.FillRectangle(back, b.Left, b.Bottom - 1, b.Width - 1, 1)
                    If Not lastCol Then e.Graphics.FillRectangle(back, b.Right - 1, b.Top, 1, b.Height - 1)
                End Using
                e.Handled = True
            ElseIf hasComment Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                e.Handled = True
            End If
            If hasComment Then
                Dim b As System.Drawing.Rectangle = e.CellBounds
                e.Graphics.FillPolygon(Brushes.Red, {New Point(b.Right - 7, b.Top), New Point(b.Right - 1, b.Top), New Point(b.Right - 1, b.Top + 6)})
            End If
        End Sub

        ''' <summary>A right click shows Excel's right-click bar: "cell" on a cell, "row" on a row header, "column" on a
        ''' column header; a click outside the selection first selects the clicked cell.</summary>
        Private Sub Grid_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Right OrElse App.ActiveSheet Is Nothing Then Exit Sub
            Dim bar As String
            If e.RowIndex < 0 AndAlso e.ColumnIndex >= 0 Then
                bar = "column"
                Sheet.Columns(e.ColumnIndex + 1).Select()
            ElseIf e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 Then
                bar = "row"
                Sheet.Rows(e.RowIndex + 1).Select()
            ElseIf e.RowIndex >= 0 Then
                bar = "cell"
                If Not Grid(e.ColumnIndex, e.RowIndex).Selected Then Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Select()
            Else
                Exit Sub
            End If
            Refresh_IfChanged()
            ShowCommandBar(App.CommandBars(bar))
        End Sub

        ''' <summary>Mono raises CellMouseDown for cells only: a press on a row or column header is found by hit test, and
        ''' handled once the grid has selected its cells.</summary>
        Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim hit As DataGridView.HitTestInfo = Grid.HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.RowHeader OrElse hit.Type = DataGridViewHitTestType.ColumnHeader Then BeginInvoke(New Action(Sub() Grid_CellMouseDown(sender, New DataGridViewCellMouseEventArgs(hit.ColumnIndex, hit.RowIndex, e.X, e.Y, e))))
        End Sub

        ''' <summary>Hot keys set with OnKey ("^+{a}", "{f8}": ^ Ctrl, + Shift, % Alt) run their macro; Ctrl+Z is Undo.</summary>
        Private Sub Host_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If Grid.IsCurrentCellInEditMode Then Exit Sub
            Dim name As String
            Select Case e.KeyCode
                Case Keys.A To Keys.Z : name = ChrW(AscW("a"c) + e.KeyCode - Keys.A)
                Case Keys.F1 To Keys.F24 : name = "f" & (e.KeyCode - Keys.F1 + 1)
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right : name = e.KeyCode.ToString().ToLowerInvariant()
                Case Else : Exit Sub
            End Select
            ' Modifiers are always written in the order Ctrl, Shift, Alt, so a key set with OnKey
            ' in another order, such as "+^a", never matches here, although Excel accepts the
            ' modifiers in any order.
            Dim key As String = If(e.Control, "^", "") & If(e.Shift, "+", "") & If(e.Alt, "%", "") & name
            Dim proc As String = Nothing
            For Each kv In App.Keys
                If kv.Key.Replace("{", "").Replace("}", "").ToLowerInvariant() = key Then proc = kv.Value
            Next
            If proc IsNot Nothing Then
                e.Handled = True
                e.SuppressKeyPress = True
                Run(Sub() App.Run(proc))
            ElseIf key = "^z" Then
                e.Handled = True
                Run(Sub() App.Undo())
            End If
        End Sub

        Private Sub Grid_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Run(Sub() Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Value = If(e.Value Is Nothing, "", CStr(e.Value)))
        End Sub

        ''' <summary>The grid's selection becomes Selection (one area per selected block of a row) and ActiveCell.</summary>
        Private Sub Grid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSyncing OrElse Grid.SelectedCells.Count = 0 OrElse App.ActiveSheet Is Nothing Then Exit Sub
            Dim cells = Grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
            Dim r1 As Integer = cells.Min(Function(c) c.RowIndex) + 1, r2 As Integer = cells.Max(Function(c) c.RowIndex) + 1
            Dim c1 As Integer = cells.Min(Function(c) c.ColumnIndex) + 1, c2 As Integer = cells.Max(Function(c) c.ColumnIndex) + 1
            mSyncing = True
            ' The selected cells are reduced to the one rectangle spanning them all, so separate
            ' blocks picked with Ctrl become a single area, where Excel keeps each block as its
            ' own area.
            Dim sel As Excel.Range = Sheet.Range(Sheet.Cells(r1, c1), Sheet.Cells(r2, c2))
            sel.Select()
            If Grid.CurrentCell IsNot Nothing Then Sheet.Cells(Grid.CurrentCell.RowIndex + 1, Grid.CurrentCell.ColumnIndex + 1).Activate()
            mStamp = Excel.Application.Stamp
            mSyncing = False
        End Sub
#End Region

#Region "Task panes and command bars"
        Private Sub DockPanes()
            mPanes.Controls.Clear()
            Dim w As Integer = 0
            For Each p As Microsoft.Office.Tools.CustomTaskPane In Globals_Panes()
                If Not p.Visible Then Continue For
                ' Every visible pane fills the same right-hand panel, whose width is the widest
                ' pane's, so panes always dock at the right and several visible panes lie on top
                ' of each other, whereas Office can dock panes at other edges and side by side.
                p.Control.Dock = DockStyle.Fill
                mPanes.Controls.Add(p.Control)
                w = Math.Max(w, p.Width)
            Next
            mPanes.Width = w
        End Sub

        ''' <summary>The add-in's task panes, set by the launcher.</summary>
        Public Property Panes As Microsoft.Office.Tools.CustomTaskPaneCollection
        Private Function Globals_Panes() As IEnumerable
            If Panes Is Nothing Then Return New Object() {}
            Return Panes
        End Function

        ''' <summary>A CommandBar shown with ShowPopup: its controls as a context menu at the pointer; a click runs
        ''' the control's OnAction with CommandBars.ActionControl set to it.</summary>
        Private Sub ShowCommandBar(ByVal bar As CommandBar)
            Dim menu As New ContextMenuStrip
            For Each b As CommandBarButton In bar.Controls
                If b.BeginGroup AndAlso menu.Items.Count > 0 Then menu.Items.Add(New ToolStripSeparator)
                Dim btn As CommandBarButton = b
                Dim item As New ToolStripMenuItem(b.Caption) With {.Enabled = b.Enabled, .ToolTipText = b.TooltipText}
                AddHandler item.Click, Sub() RunAction(btn)
                menu.Items.Add(item)
            Next
            menu.Show(Cursor.Position)
        End Sub

        Public Sub RunAction(ByVal btn As CommandBarButton)
            App.CommandBars.ActionControl = btn
            Run(Sub() App.Run(btn.OnAction))
            App.CommandBars.ActionControl = Nothing
        End Sub
#End Region

#Region "Ribbon"
        Private Class Control
            Implements IRibbonControl
            Private ReadOnly mId As String, mTag As String
            Public Sub New(ByVal id As String, ByVal tag As String)
                mId = id
                mTag = tag
            End Sub
            Public ReadOnly Property Id As String Implements IRibbonControl.Id
                Get
                    Return mId
                End Get
            End Property
            Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
                Get
                    Return mTag
                End Get
            End Property
            Public ReadOnly Property Context As Object Implements IRibbonControl.Context
                Get
                    ' Context is always Nothing here; in Office it gives the window that holds the
                    ' ribbon.
                    Return Nothing
                End Get
            End Property
        End Class

        ''' <summary>Reads the ribbon's customUI, calls its onLoad with this window as the IRibbonUI, and renders it.</summary>
        Public Sub LoadRibbon(ByVal ribbon As IRibbonExtensibility)
            mRibbon = ribbon
            mXml = XElement.Parse(ribbon.GetCustomUI("Microsoft.Excel.Workbook"))
            Dim onLoad As String = CStr(mXml.Attribute("onLoad"))
            If onLoad <> "" Then Callback(onLoad, Me)
            BuildRibbon()
        End Sub

        Private Function Callback(ByVal name As String, ByVal ParamArray args() As Object) As Object
            Dim m As MethodInfo = mRibbon.GetType().GetMethod(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If m Is Nothing Then Throw New MissingMethodException(mRibbon.GetType().Name, name)
            Try
                Return m.Invoke(mRibbon, args)
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
        End Function

        Private Function Attr(ByVal e As XElement, ByVal name As String) As String
            Return CStr(e.Attribute(name))
        End Function

        ''' <summary>A static attribute, or the value its get-callback returns (Nothing when the callback fails).</summary>
        Private Function Prop(ByVal e As XElement, ByVal name As String, ByVal ctl As Control) As Object
            Dim getter As String = Attr(e, "get" & Char.ToUpperInvariant(name(0)) & name.Substring(1))
            If getter IsNot Nothing Then
                Try
                    Return Callback(getter, ctl)
                Catch
                    Return Nothing
                End Try
            End If
            Return Attr(e, name)
        End Function

        Private Sub BuildRibbon()
            mDynamic.Clear()
            Do While Menus.Items.Count > mFileMenuCount
                Menus.Items.RemoveAt(mFileMenuCount)
            Loop
            For Each group As XElement In mXml.Descendants(NS + "group")
                Dim ctl As New Control(Attr(group, "id"), Attr(group, "tag"))
                ' A group's visible or getVisible is not read, and tabs are not looked at, so
                ' every group gets a top-level menu even where Office would hide the group or its
                ' tab.
                Dim top As New ToolStripMenuItem(If(CStr(Prop(group, "label", ctl)), Attr(group, "id"))) With {.Name = Attr(group, "id")}
                AddChildren(top.DropDownItems, group)
                Menus.Items.Add(top)
            Next
        End Sub

        Private Sub AddChildren(ByVal items As ToolStripItemCollection, ByVal parent As XElement)
            For Each e As XElement In parent.Elements()
                Select Case e.Name.LocalName
                    Case "box", "buttonGroup"
                        If Visible(e) Then AddChildren(items, e)
                    Case "separator"
                        items.Add(New ToolStripSeparator)
                    Case Else
                        Dim item As ToolStripItem = MakeItem(e)
                        If item IsNot Nothing Then items.Add(item)
                End Select
            Next
        End Sub

        Private Function Visible(ByVal e As XElement) As Boolean
            Dim v As Object = Prop(e, "visible", New Control(Attr(e, "id"), Attr(e, "tag")))
            Return v Is Nothing OrElse CStr(v) = "" OrElse CBool(v)
        End Function

        Private Function MakeItem(ByVal e As XElement) As ToolStripItem
            Dim ctl As New Control(Attr(e, "id"), Attr(e, "tag"))
            Dim kind As String = e.Name.LocalName
            If kind = "menuSeparator" Then
                Dim title As String = Attr(e, "title")
                If title = "" Then Return New ToolStripSeparator
                Return New ToolStripLabel(title) With {.ForeColor = Color.Gray}
            End If
            If Not Visible(e) Then Return Nothing
            Dim item As New ToolStripMenuItem(CStr(If(Prop(e, "label", ctl), ctl.Id))) With {.Name = ctl.Id, .Tag = ctl}
            Dim enabled As Object = Prop(e, "enabled", ctl)
            If enabled IsNot Nothing AndAlso CStr(enabled) <> "" Then item.Enabled = CBool(enabled)
            item.ToolTipText = Trim(CStr(Prop(e, "screentip", ctl)) & vbLf & CStr(Prop(e, "supertip", ctl)))
            Dim img As Object = Prop(e, "image", ctl)
            ' Only an Image returned by a getImage callback is shown; a static image attribute
            ' stays a string and the customUI's loadImage callback is never called, so such images
            ' do not appear, unlike Office, and imageMso is not read either.
            If TypeOf img Is Image Then item.Image = img
            Dim action As String = Attr(e, "onAction")
            Select Case kind
                Case "checkBox", "toggleButton"
                    Dim pressed As Object = Prop(e, "pressed", ctl)
                    item.Checked = pressed IsNot Nothing AndAlso CStr(pressed) <> "" AndAlso CBool(pressed)
                    AddHandler item.Click, Sub()
                                               item.Checked = Not item.Checked
                                               RunCallback(action, ctl, item.Checked)
                                           End Sub
                Case "menu"
                    AddChildren(item.DropDownItems, e)
                Case "dynamicMenu"
                    item.DropDownItems.Add("...")
                    Dim getContent As String = Attr(e, "getContent")
                    ' getContent runs again on every opening, whereas Office keeps the content it
                    ' got until the control is invalidated, unless the menu sets
                    ' invalidateContentOnDrop.
                    AddHandler item.DropDownOpening, Sub() FillDynamic(item, getContent, ctl)
                    mDynamic(item) = Sub() FillDynamic(item, getContent, ctl)
                Case Else
                    If action IsNot Nothing Then AddHandler item.Click, Sub() RunCallback(action, ctl)
            End Select
            Return item
        End Function

        ''' <summary>Calls the dynamicMenu's getContent and renders the menu XML it returns.</summary>
        Public Sub FillDynamic(ByVal item As ToolStripMenuItem, ByVal getContent As String, ByVal ctl As IRibbonControl)
            item.DropDownItems.Clear()
            Dim xml As String = Nothing
            Try
                xml = CStr(Callback(getContent, ctl))
            Catch
            End Try
            If xml Is Nothing OrElse xml.Trim() = "" Then Exit Sub
            AddChildren(item.DropDownItems, XElement.Parse(xml))
        End Sub

        ''' <summary>The menu item at a path of captions, opening each menu on the way as a click does.</summary>
        Public Function MenuItem(ByVal ParamArray path() As String) As ToolStripMenuItem
            Dim items As ToolStripItemCollection = Menus.Items
            Dim found As ToolStripMenuItem = Nothing
            For Each caption As String In path
                found = items.OfType(Of ToolStripMenuItem)().FirstOrDefault(Function(i) i.Text = caption OrElse i.Name = caption)
                If found Is Nothing Then Return Nothing
                If mDynamic.ContainsKey(found) Then mDynamic(found)()
                items = found.DropDownItems
            Next
            Return found
        End Function

        Private Sub RunCallback(ByVal name As String, ByVal ParamArray args() As Object)
            If name Is Nothing Then Exit Sub
            Run(Sub() Callback(name, args))
        End Sub

        Public Sub Invalidate_Ribbon() Implements IRibbonUI.Invalidate
            If mXml Is Nothing Then Exit Sub
            If IsHandleCreated Then BeginInvoke(New Action(AddressOf BuildRibbon)) Else BuildRibbon()
        End Sub

        ''' <summary>
        ''' Rebuilds the whole ribbon, calling every get-callback again, where Office re-queries
        ''' only the named control.
        ''' </summary>
        Public Sub InvalidateControl(ByVal ControlID As String) Implements IRibbonUI.InvalidateControl
            Invalidate_Ribbon()
        End Sub
#End Region

    End Class

End Namespace
