' Stand-in for Microsoft.Office.Core (office.dll): the ribbon interfaces, command bars and file dialog the
' add-in uses. Not Office; see README.
Namespace Microsoft.Office.Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ByVal ControlID As String)
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
        ReadOnly Property Context As Object
    End Interface

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Enum MsoFileDialogType
        msoFileDialogOpen = 1
        msoFileDialogSaveAs = 2
        msoFileDialogFilePicker = 3
        msoFileDialogFolderPicker = 4
    End Enum

    Public Enum MsoLineDashStyle
        msoLineSolid = 1
        msoLineDash = 4
        msoLineRoundDot = 3
    End Enum

    Public Class CommandBars
        Implements IEnumerable
        Private ReadOnly mBars As New List(Of CommandBar)
        Friend ReadOnly App As Object
        ''' <summary>The control whose OnAction is running.</summary>
        Public Property ActionControl As Object

        Friend Sub New(ByVal app As Object)
            Me.App = app
            ' Only these four bars exist here, where Excel provides many more built-in command
            ' bars, so looking up any other built-in bar by name raises an error.
            For Each n As String In {"cell", "row", "column", "ply"}
                mBars.Add(New CommandBar(Me, n))
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBar
            Get
                If TypeOf Index Is String Then
                    Dim b As CommandBar = mBars.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If b Is Nothing Then Throw New ArgumentException("无效的过程调用或参数")
                    Return b
                End If
                Return mBars(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mBars.Count
            End Get
        End Property

        ''' <summary>
        ''' Position, MenuBar and Temporary are ignored here, unlike Office, which uses them to
        ''' place the bar and to drop a temporary bar when the application closes.
        ''' </summary>
        Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal MenuBar As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBar
            Dim b As New CommandBar(Me, CStr(Name))
            mBars.Add(b)
            Return b
        End Function

        Friend Sub Remove(ByVal b As CommandBar)
            mBars.Remove(b)
        End Sub

        ''' <summary>Raised by ShowPopup; the host window shows the bar as a context menu at the pointer.</summary>
        Public Shared Event Popup(ByVal bar As CommandBar)
        Friend Shared Sub RaisePopup(ByVal bar As CommandBar)
            RaiseEvent Popup(bar)
        End Sub

        Private ReadOnly Property Sel As Object
            Get
                Return CType(App, Microsoft.Office.Interop.Excel.Application).Selection
            End Get
        End Property

        ''' <summary>The built-in commands the stand-in performs (those ControlIdMso.ini lists), on the selection.</summary>
        Private Function Commands() As Dictionary(Of String, Action)
            Dim xl As Microsoft.Office.Interop.Excel.Application = App
            Return New Dictionary(Of String, Action)(StringComparer.OrdinalIgnoreCase) From {
                {"Copy", Sub() Sel.Copy()},
                {"Bold", Sub() Sel.Font.Bold = Not CBool(Sel.Font.Bold)},
                {"Italic", Sub() Sel.Font.Italic = Not CBool(Sel.Font.Italic)},
                {"Underline", Sub() Sel.Font.Underline = If(CInt(Sel.Font.Underline) = 2, -4142, 2)},
                {"MergeCenter", Sub()
                                    Sel.Merge()
                                    Sel.HorizontalAlignment = -4108
                                End Sub},
                {"SortAscendingExcel", Sub() Sel.Sort(xl.ActiveCell, 1)},
                {"SortDescendingExcel", Sub() Sel.Sort(xl.ActiveCell, 2)},
                {"FileSave", Sub() xl.ActiveWorkbook.Save()},
                {"SheetInsert", Sub() xl.Sheets.Add()}}
        End Function

        ''' <summary>Whether a built-in command can run now: one the stand-in performs, while a workbook is open.</summary>
        Public Function GetEnabledMso(ByVal idMso As String) As Boolean
            Return Commands().ContainsKey(idMso) AndAlso CType(App, Microsoft.Office.Interop.Excel.Application).ActiveWorkbook IsNot Nothing
        End Function

        ''' <summary>Runs a built-in command; an unknown one raises an error.</summary>
        Public Sub ExecuteMso(ByVal idMso As String)
            Dim run As Action = Nothing
            If Not Commands().TryGetValue(idMso, run) Then Throw New ArgumentException("无效的过程调用或参数: " & idMso)
            run()
        End Sub

        ''' <summary>A blank picture of the asked size (there are no Office icons here).</summary>
        Public Function GetImageMso(ByVal idMso As String, ByVal Width As Integer, ByVal Height As Integer) As stdole.IPictureDisp
            Return New BlankPicture(Width, Height)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBars.GetEnumerator()
        End Function
    End Class

    Public Class CommandBar
        Friend ReadOnly Owner As CommandBars
        Public ReadOnly Property Name As String
        Public ReadOnly Property Controls As CommandBarControls

        Friend Sub New(ByVal owner As CommandBars, ByVal name As String)
            Me.Owner = owner
            Me.Name = name
            Controls = New CommandBarControls()
        End Sub

        Public Sub Delete()
            Owner.Remove(Me)
        End Sub

        ''' <summary>
        ''' x and y are ignored here, unlike Office, which shows the popup at those screen
        ''' coordinates when they are given.
        ''' </summary>
        Public Sub ShowPopup(Optional ByVal x As Object = Nothing, Optional ByVal y As Object = Nothing)
            CommandBars.RaisePopup(Me)
        End Sub
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Friend ReadOnly List As New List(Of CommandBarButton)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' Only a 1-based number is accepted here; Office also finds a control by its caption.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBarButton
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>
        ''' Every call gives a plain button here because Type, Id, Before and Temporary are ignored,
        ''' unlike Office, where msoControlPopup makes a popup, Id copies a built-in control and
        ''' Before sets its position.
        ''' </summary>
        Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarButton
            Dim b As New CommandBarButton(Me)
            List.Add(b)
            Return b
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

    Public Class CommandBarButton
        Private ReadOnly mOwner As CommandBarControls
        Public Property Caption As String = ""
        Public Property OnAction As String = ""
        Public Property Tag As String = ""
        Public Property TooltipText As String = ""
        Public Property Enabled As Boolean = True
        Public Property BeginGroup As Boolean
        Public Property FaceId As Integer
        Public Property Picture As stdole.IPictureDisp
        Public Property Style As Integer
        Public Property Visible As Boolean = True

        Friend Sub New(ByVal owner As CommandBarControls)
            mOwner = owner
        End Sub

        Public Sub Delete()
            mOwner.List.Remove(Me)
        End Sub
    End Class

    ''' <summary>A file or folder picker shown with WinForms dialogs.</summary>
    Public Class FileDialog
        Private ReadOnly mType As MsoFileDialogType
        Public Property AllowMultiSelect As Boolean
        Public Property Title As String = ""
        Public Property InitialFileName As String = ""
        Public ReadOnly Property SelectedItems As New FileDialogSelectedItems
        Public ReadOnly Property Filters As New FileDialogFilters

        Friend Sub New(ByVal type As MsoFileDialogType)
            mType = type
        End Sub

        ''' <summary>-1 when the user chose, 0 on cancel.</summary>
        Public Function Show() As Integer
            SelectedItems.List.Clear()
            If mType = MsoFileDialogType.msoFileDialogFolderPicker Then
                Using d As New System.Windows.Forms.FolderBrowserDialog()
                    d.Description = Title
                    If d.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return 0
                    SelectedItems.List.Add(d.SelectedPath.Replace("/"c, "\"c))
                End Using
            Else
                ' SaveAs and the other non-folder types all get an open-file dialog here, and
                ' InitialFileName and Filters are not applied, unlike Office.
                Using d As New System.Windows.Forms.OpenFileDialog()
                    d.Title = Title
                    d.Multiselect = AllowMultiSelect
                    If d.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return 0
                    SelectedItems.List.AddRange(d.FileNames.Select(Function(f) f.Replace("/"c, "\"c)))
                End Using
            End If
            Return -1
        End Function
    End Class

    Public Class FileDialogSelectedItems
        Implements IEnumerable
        Friend ReadOnly List As New List(Of String)
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As String
            Get
                Return List(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class FileDialogFilters
        ''' <summary>
        ''' Clear and Add do nothing in this stub, unlike Office, where they change the filters the
        ''' dialog offers.
        ''' </summary>
        Public Sub Clear()
        End Sub
        Public Sub Add(ByVal Description As String, ByVal Extensions As String, Optional ByVal Position As Object = Nothing)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Core
    Friend Class BlankPicture
        Implements stdole.IPictureDisp
        Private ReadOnly mWidth, mHeight As Integer
        Friend Sub New(ByVal w As Integer, ByVal h As Integer)
            mWidth = w
            mHeight = h
        End Sub
        Public ReadOnly Property Handle As Integer Implements stdole.IPictureDisp.Handle
            Get
                Return 0
            End Get
        End Property
        Public Property hPal As Integer Implements stdole.IPictureDisp.hPal
        Public ReadOnly Property Type As Short Implements stdole.IPictureDisp.Type
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property Width As Integer Implements stdole.IPictureDisp.Width
            Get
                Return mWidth * 2540 \ 96
            End Get
        End Property
        Public ReadOnly Property Height As Integer Implements stdole.IPictureDisp.Height
            Get
                Return mHeight * 2540 \ 96
            End Get
        End Property
        Public Sub Render(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal cxSrc As Integer, ByVal cySrc As Integer, ByVal prcWBounds As IntPtr) Implements stdole.IPictureDisp.Render
        End Sub
    End Class
End Namespace
