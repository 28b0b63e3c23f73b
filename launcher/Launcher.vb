''' <summary>Does what Excel and the VSTO runtime do when they load the add-in: creates the Excel stand-in, opens the
''' add-in workbook beside this program and the workbooks named on the command line (or a new one), starts ThisAddIn
''' and hands its ribbon to the host window.</summary>
Public Module Launcher
    <STAThread>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(Start(args))
    End Sub

    Public Function Start(ByVal args() As String) As ExcelHost.HostWindow
        Dim app As New Microsoft.Office.Interop.Excel.Application
        app.Workbooks.Open(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Excel工具.xla"))
        If args.Length = 0 Then app.Workbooks.Add()
        For Each f As String In args
            app.Workbooks.Open(f)
        Next
        Dim window As New ExcelHost.HostWindow(app)
        Dim addIn As New Global.Excel工具.ThisAddIn(New Microsoft.Office.Tools.Excel.ApplicationFactory, app)
        window.Panes = addIn.CustomTaskPanes
        addIn.OnStartup()
        window.LoadRibbon(addIn.RequestRibbon())
        Return window
    End Function
End Module
