' Stand-in for the VSTO runtime (Microsoft.Office.Tools*): the add-in base class, its factories and custom
' task panes, enough for the add-in's generated code and the launcher. Not VSTO; see README.
Namespace Microsoft.Office.Tools

    Public Class Factory
        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return New Ribbon.RibbonFactory()
        End Function
    End Class

    Public MustInherit Class AddInBase
        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler
        Public ReadOnly Property CustomTaskPanes As New CustomTaskPaneCollection

        ''' <summary>What the runtime does after loading the add-in.</summary>
        Public Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
            Return Nothing
        End Function

        ''' <summary>The ribbon object the host asks for once, as Office does through IRibbonExtensibility.</summary>
        Public Function RequestRibbon() As Microsoft.Office.Core.IRibbonExtensibility
            Return CreateRibbonExtensibilityObject()
        End Function
    End Class

    Public Class CustomTaskPane
        Public ReadOnly Property Control As System.Windows.Forms.UserControl
        Public ReadOnly Property Title As String
        Public Property Width As Integer = 200
        Private mVisible As Boolean
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                ' Setting Visible on any pane raises the single shared
                ' CustomTaskPaneCollection.Changed event, which every collection uses; in VSTO
                ' each CustomTaskPane raises its own VisibleChanged event instead, and Office
                ' docks the pane itself.
                CustomTaskPaneCollection.RaiseChanged()
            End Set
        End Property

        Friend Sub New(ByVal control As System.Windows.Forms.UserControl, ByVal title As String)
            Me.Control = control
            Me.Title = title
        End Sub
    End Class

    Public Class CustomTaskPaneCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of CustomTaskPane)
        ''' <summary>The host window docks the visible panes when this is raised.</summary>
        Public Shared Event Changed()
        Friend Shared Sub RaiseChanged()
            RaiseEvent Changed()
        End Sub

        Public Function Add(ByVal control As System.Windows.Forms.UserControl, ByVal title As String) As CustomTaskPane
            Dim p As New CustomTaskPane(control, title)
            List.Add(p)
            RaiseChanged()
            Return p
        End Function

        Public Sub Remove(ByVal pane As CustomTaskPane)
            List.Remove(pane)
            RaiseChanged()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Excel
    Public Class ApplicationFactory
        Inherits Microsoft.Office.Tools.Factory
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Class RibbonFactory
    End Class
End Namespace
