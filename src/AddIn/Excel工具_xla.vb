''' <summary>Stand-in for the VBA project of the add-in workbook Excel工具.xla: the macros the add-in runs by name
''' through Application.Run, OnKey, OnUndo and OnAction, written in VB from their callers.</summary>
Public NotInheritable Class Excel工具_xla
    Private Shared mUndoSheet As Object

    ''' <summary>Keeps a copy (values, formulas and formats) of each area of the active sheet's Address on the add-in
    ''' workbook's undo sheet, for GetXmlRng.</summary>
    Public Shared Sub SaveToXmlRng(ByVal Address As String)
        Dim mKeep As Object = xlApp.Workbooks("Excel工具.xla").Sheets("undo")
        mKeep.UsedRange.Clear()
        mUndoSheet = xlApp.ActiveSheet
        For Each mArea As Object In mUndoSheet.Range(Address).Areas
            mArea.Copy(mKeep.Range(mArea.Address))
        Next
        xmlRng = mKeep
        xmlAddress = Address
    End Sub

    ''' <summary>The trial check that ExcelButton_onAction makes before a tool runs, for the tools run from here.</summary>
    Private Shared Function MayRun() As Boolean
        If WorkKg = False Then
            MsgBox(MsgN, vbInformation)
            Reuse1 = Reuse()
            If Reuse1 = False Then Return False
        End If
        Return True
    End Function

    ''' <summary>Runs the clicked command-bar control (a popup of ShowToolMenu or ShowMenu, or a right-click menu entry).</summary>
    Public Shared Sub FastMenu()
        Dim mTag As String = xlApp.CommandBars.ActionControl.Tag
        Select Case mTag
            Case "设置快捷键"
                Dim mForm As New a_快捷键
                mForm.ToolName_Com.Text = FastMenuToolName
                mForm.Show()
            Case "添加到右键菜单"
                Dim mForm As New a_右键菜单管理
                mForm.ToolName_Com.Text = FastMenuToolName
                mForm.Show()
            Case "在当前表格中所有工作表中运行"
                If MayRun() Then BatchCallForBook(FastMenuToolName)
            Case "在文件夹中所有表格中运行"
                If MayRun() Then BatchCall(FastMenuToolName)
            Case Else
                If MayRun() Then RunMacro(mTag)
        End Select
    End Sub

    ''' <summary>Opens the clicked path: a workbook in Excel, anything else (a folder, another file) with its program.</summary>
    Public Shared Sub OpenPath()
        Dim mPath As String = xlApp.CommandBars.ActionControl.Tag
        If LCase(getFileN(mPath, 2)) Like "xls*" Or LCase(getFileN(mPath, 2)) = "csv" Then
            xlApp.Workbooks.Open(mPath)
        Else
            OpenFolder(mPath)
        End If
    End Sub

    ''' <summary>The hot key of a tool runs it, without RunMacro's modifier keys (the hot key holds some of them).</summary>
    Public Shared Sub RunOnKey(ByVal ToolName As String)
        If Not MayRun() Then Exit Sub
        RunTool(ToolName)
        InvalidateButton("sysbutton2-2")
    End Sub

    ''' <summary>F8: runs the tool used last.</summary>
    Public Shared Sub RecentlyUsed()
        Dim mTool As String = mGetSetting("LaseUsed", "")
        If mTool = "" Then
            Msgboxa("还没有使用过工具", 1)
        ElseIf MayRun() Then
            RunTool(mTool)
        End If
    End Sub

    ''' <summary>Puts back what SaveToXmlRng kept.</summary>
    Public Shared Sub GetXmlRng()
        If xmlAddress = "" Then Exit Sub
        For Each mArea As Object In mUndoSheet.Range(xmlAddress).Areas
            mArea.Clear()
            xmlRng.Range(mArea.Address).Copy(mArea)
        Next
        xmlAddress = ""
        If ExcelToolRibbon.ExvelRibbonUI IsNot Nothing Then ExcelToolRibbon.ExvelRibbonUI.Invalidate()
    End Sub
End Class
