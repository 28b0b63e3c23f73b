' Stand-in for Excel's Worksheet over a ClosedXML worksheet. Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Friend Const MaxRow As Integer = 1048576
        Friend Const MaxCol As Integer = 16384
        Friend ReadOnly Book As Workbook
        Friend ReadOnly WS As IXLWorksheet
        Private mSel As Range
        Private mActive As Range

        Friend Sub New(ByVal book As Workbook, ByVal ws As IXLWorksheet)
            Me.Book = book
            Me.WS = ws
            mSel = New Range(Me, 1, 1, 1, 1)
            mActive = mSel
            ' A sheet read from a file gets back the selection and active cell saved in it (StoreSelection). ClosedXML
            ' writes the active cell ahead of the selected areas, so an area inside another one is dropped.
            Dim areas As List(Of Rect) = ws.SelectedRanges.Select(Function(r) New Rect(r.RangeAddress)).ToList()
            areas = areas.Where(Function(a) Not areas.Any(Function(b) Not b.Equals(a) AndAlso b.R1 <= a.R1 AndAlso b.C1 <= a.C1 AndAlso b.R2 >= a.R2 AndAlso b.C2 >= a.C2)).ToList()
            If areas.Count > 0 Then mSel = New Range(Me, areas)
            If ws.ActiveCell IsNot Nothing Then mActive = New Range(Me, ws.ActiveCell.Address.RowNumber, ws.ActiveCell.Address.ColumnNumber, ws.ActiveCell.Address.RowNumber, ws.ActiveCell.Address.ColumnNumber)
        End Sub

        ''' <summary>Puts the selection and active cell in the sheet's view, where a save keeps them.</summary>
        Friend Sub StoreSelection()
            WS.SelectedRanges.RemoveAll()
            For Each a As Rect In mSel.Rects
                WS.SelectedRanges.Add(WS.Range(a.R1, a.C1, a.R2, a.C2))
            Next
            WS.ActiveCell = WS.Cell(mActive.Row, mActive.Column)
        End Sub

        Public Property Name As String
            Get
                Return WS.Name
            End Get
            Set(ByVal value As String)
                WS.Name = value
                Application.Stamp += 1
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return Book.SheetList.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property Parent As Workbook
            Get
                Return Book
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return Book.App
            End Get
        End Property

        ''' <summary>-1 visible, 0 hidden, 2 very hidden, as Excel's XlSheetVisibility.</summary>
        Public Property Visible As Object
            Get
                Select Case WS.Visibility
                    Case XLWorksheetVisibility.Visible : Return -1
                    Case XLWorksheetVisibility.Hidden : Return 0
                    Case Else : Return 2
                End Select
            End Get
            Set(ByVal value As Object)
                Dim v As Integer = CInt(value)
                WS.Visibility = If(v = -1 OrElse v = 1, XLWorksheetVisibility.Visible, If(v = 2, XLWorksheetVisibility.VeryHidden, XLWorksheetVisibility.Hidden))
                Application.Stamp += 1
            End Set
        End Property

        Friend ReadOnly Property Selected As Range
            Get
                Return mSel
            End Get
        End Property
        Friend ReadOnly Property ActiveCellRange As Range
            Get
                Return mActive
            End Get
        End Property

        Friend Sub SetSelection(ByVal sel As Range, ByVal active As Range)
            mSel = sel
            mActive = active
            SelectedShapes = Nothing
            Application.Stamp += 1
            Book.App.RaiseSelectionChange(Me, sel)
        End Sub

        Public Property Cells(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim all As New Range(Me, 1, 1, MaxRow, MaxCol)
                If RowIndex Is Nothing Then Return all
                Return all.Item(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                CType(Cells(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property
        Public ReadOnly Property Rows(Optional ByVal RowIndex As Object = Nothing) As Object
            Get
                Return New Range(Me, 1, 1, MaxRow, MaxCol).Rows(RowIndex)
            End Get
        End Property
        Public ReadOnly Property Columns(Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return New Range(Me, 1, 1, MaxRow, MaxCol).Columns(ColumnIndex)
            End Get
        End Property

        ''' <summary>An address ("A1", "A1:C3", "A:A", "1:3", "A1,B2") or the box spanned by two cells or ranges.</summary>
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Object
            Dim r1 As Range = If(TypeOf Cell1 Is Range, CType(Cell1, Range), Excel.Range.Parse(Me, CStr(Cell1)))
            If Cell2 Is Nothing Then Return r1
            Dim r2 As Range = If(TypeOf Cell2 Is Range, CType(Cell2, Range), Excel.Range.Parse(Me, CStr(Cell2)))
            Dim a As Rect = r1.Box(), b As Rect = r2.Box()
            Return New Range(r1.Sheet, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
        End Function

        ''' <summary>From the first to the last cell holding a value or a format; A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Object
            Get
                ' Only contents and merged ranges count toward this range, so a cell that holds
                ' nothing but a format lies outside it, whereas Excel's UsedRange also takes in
                ' formatted cells.
                Dim u As IXLRange = WS.RangeUsed(XLCellsUsedOptions.Contents Or XLCellsUsedOptions.MergedRanges)
                If u Is Nothing Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, u.RangeAddress)
            End Get
        End Property

        Public Sub Activate()
            Book.Activate()
            Book.ActiveSht = Me
            For Each s As Worksheet In Book.SheetList
                s.WS.TabActive = s Is Me
            Next
            Application.Stamp += 1
        End Sub

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            If Replace IsNot Nothing AndAlso Not CBool(Replace) Then
                Dim sel = Book.Win.SelectedSheets.List.ToList()
                If Not sel.Contains(Me) Then sel.Add(Me)
                Activate()
                Book.Win.Selected = sel
            Else
                Activate()
                Book.Win.Selected = New List(Of Worksheet) From {Me}
            End If
        End Sub

        ''' <summary>With no argument the copy goes to a new workbook that becomes active; else before/after a sheet.</summary>
        Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            CopySheets(New List(Of Worksheet) From {Me}, Before, After)
        End Sub

        Friend Shared Sub CopySheets(ByVal sheets As List(Of Worksheet), ByVal Before As Object, ByVal After As Object)
            Dim target As Workbook
            Dim pos As Integer
            Dim fresh As Boolean = Before Is Nothing AndAlso After Is Nothing
            If fresh Then
                target = sheets(0).Book.App.Workbooks.Add()
                target.XL.Worksheets.Delete(target.SheetList(0).WS.Name)
                target.SheetList.Clear()
            Else
                Dim anchor As Worksheet = If(After, Before)
                target = anchor.Book
                pos = target.SheetList.IndexOf(anchor) + If(After IsNot Nothing, 1, 0)
            End If
            Dim last As Worksheet = Nothing
            For Each s As Worksheet In sheets
                Dim nm As String = s.Name
                Dim k As Integer = 2
                Do While target.SheetList.Any(Function(x) String.Equals(x.Name, nm, StringComparison.OrdinalIgnoreCase))
                    nm = Left(s.Name, 26) & " (" & k & ")"
                    k += 1
                Loop
                Dim copy As IXLWorksheet = s.WS.CopyTo(target.XL, nm)
                last = New Worksheet(target, copy)
                target.SheetList.Insert(pos, last)
                pos += 1
            Next
            target.Reorder()
            last.Activate()
        End Sub

        Public Sub Move(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            If Before Is Nothing AndAlso After Is Nothing Then
                Copy()
                Delete()
                Exit Sub
            End If
            Dim anchor As Worksheet = If(After, Before)
            If anchor Is Me Then Exit Sub
            Book.SheetList.Remove(Me)
            Book.SheetList.Insert(Book.SheetList.IndexOf(anchor) + If(After IsNot Nothing, 1, 0), Me)
            Book.Reorder()
        End Sub

        Public Sub Delete()
            ' Only the total number of sheets is checked, so deleting the last visible sheet while
            ' hidden ones remain goes ahead here, where Excel refuses.
            If Book.SheetList.Count = 1 Then Throw Application.ExcelError("工作簿中至少应含有一张可视工作表。")
            Dim i As Integer = Book.SheetList.IndexOf(Me)
            Book.SheetList.Remove(Me)
            Book.XL.Worksheets.Delete(WS.Name)
            If Book.ActiveSht Is Me Then Book.SheetList(Math.Min(i, Book.SheetList.Count - 1)).Activate()
            Book.Reorder()
        End Sub
    End Class

End Namespace
