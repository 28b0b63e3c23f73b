Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>Starts the add-in once, as the launcher does, inside a fresh trial; each test gets one new workbook.</summary>
<SetUpFixture>
Public Class Harness
    Public Shared Window As ExcelHost.HostWindow
    Public Shared Temp As String

    Public Shared ReadOnly Property App As Excel.Application
        Get
            Return Window.App
        End Get
    End Property

    <OneTimeSetUp>
    Public Sub StartAddIn()
        Temp = IO.Path.Combine(IO.Path.GetTempPath(), "excel-tool-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Temp)
        Global.Excel工具.M_Main.mSaveSetting("参数设置_自动备份路径", IO.Path.Combine(Temp, "Backup"))
        Dim trialEnd As String = Environment.GetEnvironmentVariable("EXCEL_TOOL_TRIAL_END")
        If trialEnd IsNot Nothing Then
            ' The trial's end date in the add-in's backup file, as a former install left it (StartTests starts so).
            IO.Directory.CreateDirectory(IO.Path.Combine(Temp, "Backup"))
            Global.Excel工具.M_Main.xlApp = New Excel.Application
            Global.Excel工具.M_Main.WriteTxt(Global.Excel工具.M_Main.StrToNum(trialEnd), IO.Path.Combine(Temp, "Backup", "BackID.log"))
        End If
        Window = Launcher.Launcher.Start(New String() {})
        Window.Show()
        Application.DoEvents()
    End Sub

    <OneTimeTearDown>
    Public Sub StopAddIn()
        Window.Close()
    End Sub

    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Private Declare Function SetCursorPos Lib "user32" (ByVal x As Integer, ByVal y As Integer) As Integer

    Private Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal dwData As Integer, ByVal dwExtraInfo As Integer)

    ''' <summary>Types a key combination into the host window, as the keyboard does, after a click on its status bar.</summary>
    Public Shared Sub Press(ByVal ParamArray keys() As Byte)
        For Each toast As Form In Application.OpenForms.OfType(Of Global.Excel工具.Message)().ToList()
            toast.Dispose()
        Next
        Dim bar As Control = Window.Controls.OfType(Of StatusStrip)().First()
        Dim p As Drawing.Point = bar.PointToScreen(New Drawing.Point(bar.Width - 30, bar.Height \ 2))
        SetCursorPos(p.X, p.Y)
        mouse_event(2, 0, 0, 0, 0)
        mouse_event(4, 0, 0, 0, 0)
        Window.Activate()
        Window.Grid.Focus()
        For i As Integer = 1 To 5
            Threading.Thread.Sleep(30)
            Application.DoEvents()
        Next
        WithKeys(Sub()
                     Threading.Thread.Sleep(100)
                     Application.DoEvents()
                 End Sub, keys)
        For i As Integer = 1 To 5
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>A click of the mouse (right: its right button) at a point of the control, as the user gives it.</summary>
    Public Shared Sub ClickAt(ByVal c As Control, ByVal at As Drawing.Point, Optional ByVal right As Boolean = False)
        Dim p As Drawing.Point = c.PointToScreen(at)
        SetCursorPos(p.X, p.Y)
        mouse_event(If(right, 8, 2), 0, 0, 0, 0)
        mouse_event(If(right, 16, 4), 0, 0, 0, 0)
        For i As Integer = 1 To 5
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Holds the virtual keys down on the X keyboard while the action runs (16 Shift, 17 Ctrl, 18 Alt).</summary>
    Public Shared Sub WithKeys(ByVal action As Action, ByVal ParamArray keys() As Byte)
        For Each k As Byte In keys
            keybd_event(k, 0, 0, 0)
        Next
        Try
            action()
        Finally
            For Each k As Byte In keys
                keybd_event(k, 0, 2, 0)
            Next
        End Try
    End Sub

    ''' <summary>Chooses the menu item at the path of captions or ids, as a click does.</summary>
    Public Shared Sub Click(ByVal ParamArray path() As String)
        Dim item As ToolStripMenuItem = Window.MenuItem(path)
        Assert.That(item, NUnit.Framework.Is.Not.Null, String.Join(" > ", path))
        item.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The texts of the add-in's toast messages (Msgboxa) now open.</summary>
    Public Shared Function Toasts() As List(Of String)
        Return Application.OpenForms.OfType(Of Global.Excel工具.Message)().Select(Function(m) m.MessageText.Text.Trim()).ToList()
    End Function

    ''' <summary>Each row of a block of cell values as one text, its cells joined by the separator.</summary>
    Public Shared Function Rows(ByVal values As Object(,), ByVal separator As String) As List(Of String)
        Return Enumerable.Range(1, values.GetLength(0)).Select(Function(r) String.Join(separator, Enumerable.Range(1, values.GetLength(1)).Select(Function(c) CStr(values(r, c))))).ToList()
    End Function

    Private Shared Answering As Timer

    ''' <summary>Drops the answers not yet given.</summary>
    Public Shared Sub StopAnswering()
        If Answering IsNot Nothing Then Answering.Stop()
        Answering = Nothing
    End Sub

    ''' <summary>Closes every workbook and opens one new one, as a user starting afresh.</summary>
    Public Shared Function NewBook() As Excel.Workbook
        StopAnswering()
        For Each b As Excel.Workbook In App.Workbooks.Cast(Of Excel.Workbook)().ToList()
            b.Close(False)
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot Window AndAlso Not TypeOf x Is Global.Excel工具.标签 AndAlso Not TypeOf x Is Global.Excel工具.高亮).ToList()
            f.Dispose()
        Next
        Return App.Workbooks.Add()
    End Function

    ''' <summary>Answers the dialogs that open next, in order: a message box by the caption of a button to press
    ''' ("Yes", "No", "OK"), an input box by "text:" and what to type, a file dialog by "file:" and the path, any
    ''' other form by closing it.</summary>
    Public Shared Function Answer(ByVal ParamArray buttons() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim queue As New Queue(Of String)(buttons)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        StopAnswering()
        Dim t As New Timer With {.Interval = 150}
        Answering = t
        Dim ticks As Integer
        AddHandler t.Tick, Sub()
                               ticks += 1
                               If queue.Count = 0 OrElse ticks > 100 Then
                                   t.Stop()
                                   Exit Sub
                               End If
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso Not known.Contains(x) AndAlso (x.Modal OrElse TypeOf x Is Excel.InputBoxForm))
                               If f Is Nothing Then Exit Sub
                               Dim reply As String = queue.Dequeue()
                               seen.Add(f.Text & "|" & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                               If reply.StartsWith("text:") Then
                                   f.Controls.OfType(Of TextBox)().First().Text = reply.Substring(5)
                                   reply = f.Controls.OfType(Of Button)().First(Function(x) x.Text = "OK" OrElse x.Text = "确定").Text
                               ElseIf reply.StartsWith("file:") Then
                                   f.Controls.OfType(Of ComboBox)().First(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown).Text = reply.Substring(5)
                                   reply = If(f.Text = "Save As", "Save", "Open")
                               End If
                               Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = reply)
                               If b IsNot Nothing Then b.PerformClick() Else f.Close()
                           End Sub
        t.Start()
        Return seen
    End Function
End Class
