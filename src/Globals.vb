''' <summary>
''' Holds shared, process-wide references for the Excel add-in: the add-in instance and application
''' factory, which can each be set only once, and a ribbon collection that is built from that
''' factory on first read and then cached. Factory must therefore be assigned before Ribbons is
''' first read.
''' </summary>
<Global.System.Diagnostics.DebuggerNonUserCode()> _
<Global.System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
Friend NotInheritable Class Globals

    Private Shared _ThisAddIn As Global.Excel工具.ThisAddIn

    Private Shared _factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory

    Private Shared _ThisRibbonCollection As Global.Excel工具.ThisRibbonCollection

    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so everything goes through
    ''' the shared members.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Friend Shared Property ThisAddIn() As Global.Excel工具.ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As Global.Excel工具.ThisAddIn)
            ' The first non-Nothing value is kept and any later assignment throws
            ' NotSupportedException, while assigning Nothing to an empty field leaves it empty.
            If (_ThisAddIn Is Nothing) Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared Property Factory() As Global.Microsoft.Office.Tools.Excel.ApplicationFactory
        Get
            Return _factory
        End Get
        Set(ByVal value As Global.Microsoft.Office.Tools.Excel.ApplicationFactory)
            If (_factory Is Nothing) Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As Global.Excel工具.ThisRibbonCollection
        Get
            If (_ThisRibbonCollection Is Nothing) Then
                ' The factory is cast to the base Factory type to get a ribbon factory, and the
                ' collection is cached so later reads return the same instance.
                _ThisRibbonCollection = New Global.Excel工具.ThisRibbonCollection(CType(_factory, Global.Microsoft.Office.Tools.Factory).GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property
End Class
