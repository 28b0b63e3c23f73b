''' <summary>Stand-in for the VBA project of the add-in workbook Excel工具.xla: the macros the add-in runs by name
''' through Application.Run, OnKey, OnUndo and OnAction, written in VB from their callers.</summary>
Public NotInheritable Class Excel工具_xla
    Private Shared mUndoSheet As Object

    ''' <summary>Keeps the formulas of each area of the active sheet's Address, for GetXmlRng.</summary>
    Public Shared Sub SaveToXmlRng(ByVal Address As String)
        Dim mAreas As New List(Of Object)
        mUndoSheet = xlApp.ActiveSheet
        For Each mArea As Object In mUndoSheet.Range(Address).Areas
            mAreas.Add(mArea.Formula)
        Next
        xmlRng = mAreas
        xmlAddress = Address
    End Sub

    ''' <summary>Puts back what SaveToXmlRng kept.</summary>
    Public Shared Sub GetXmlRng()
        If xmlAddress = "" Then Exit Sub
        Dim i As Integer
        For Each mArea As Object In mUndoSheet.Range(xmlAddress).Areas
            mArea.Formula = xmlRng(i)
            i += 1
        Next
        xmlAddress = ""
        If ExcelToolRibbon.ExvelRibbonUI IsNot Nothing Then ExcelToolRibbon.ExvelRibbonUI.Invalidate()
    End Sub
End Class
