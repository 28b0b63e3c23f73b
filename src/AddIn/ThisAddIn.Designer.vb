' The part of ThisAddIn that Visual Studio generates for an Excel VSTO add-in, and ThisRibbonCollection.
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend WithEvents Application As Microsoft.Office.Interop.Excel.Application

    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory, ByVal application As Microsoft.Office.Interop.Excel.Application)
        Globals.Factory = factory
        Me.Application = application
        Globals.ThisAddIn = Me
    End Sub

    Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
        Return New ExcelToolRibbon
    End Function
End Class

Partial Friend NotInheritable Class ThisRibbonCollection
    Friend Sub New(ByVal factory As Global.Microsoft.Office.Tools.Ribbon.RibbonFactory)
    End Sub
End Class
