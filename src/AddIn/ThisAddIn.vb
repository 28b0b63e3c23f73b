''' <summary>
''' Connects the add-in to Excel. At startup it stores the Application in the shared mExcel and in
''' xlApp, which the other modules read, before any setup call that may use them. It then runs the
''' setup steps in order, ending with the task pane, the side labels and a tip form, which is shown
''' unless 功能提示开关 is "1". Shutdown calls RestHotKey, and each opened workbook that has a path is
''' recorded.
''' </summary>
Public Class ThisAddIn
    Public Shared mExcel As Microsoft.Office.Interop.Excel.Application
    Public mBar As Sidebar
    Private mPane As Microsoft.Office.Tools.CustomTaskPane

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        mExcel = Application
        xlApp = Application
        SetHotKey()
        GetToolsPath()
        TimeLimit()
        RefreshMenus()
        SetHighlightColor()
        AddBar()
        显示标签()
        If mGetSetting("功能提示开关", "0") <> "1" Then
            Dim mTip As New 功能提醒
            mTip.Show()
        End If
    End Sub

    ''' <summary>Every workbook opened goes to the recent files (RecentUseBook).</summary>
    Private Sub Application_WorkbookOpen(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles Application.WorkbookOpen
        ' A new workbook that was never saved has an empty Path, so it is not recorded.
        If Wb.Path <> "" Then AddTextToRegistry("RecentUseBook", Wb.FullName)
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        RestHotKey()
    End Sub

    ''' <summary>Shows the quick-tool bar in a task pane while the setting 快捷工具栏-显示 is on, else hides it.</summary>
    Public Sub AddBar()
        If mGetSetting("快捷工具栏-显示", False) = True Then
            ' The pane is created once and then reused; later calls only reload the sidebar's
            ' buttons before showing it.
            If mPane Is Nothing Then
                mBar = New Sidebar
                mPane = CustomTaskPanes.Add(mBar, mTilte)
            Else
                mBar.加载按钮()
            End If
            mPane.Visible = True
        ElseIf mPane IsNot Nothing Then
            mPane.Visible = False
        End If
    End Sub
End Class
