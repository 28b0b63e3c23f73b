' Stand-in for Excel's Range editing members: Replace, PasteSpecial, FillDown, Insert, Delete, array formulas and
' merged cells, over ClosedXML. Not Excel; see README.
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Range
        ''' <summary>The range last copied to the clipboard, for PasteSpecial.</summary>
        Friend Shared CopySource As Range

        Private Function XRange(ByVal a As Rect) As IXLRange
            Return Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2)
        End Function

        Private ReadOnly Property WholeRows As Boolean
            Get
                Return Rects.All(Function(x) x.C1 = 1 AndAlso x.C2 = Worksheet.MaxCol)
            End Get
        End Property

        Private ReadOnly Property WholeColumns As Boolean
            Get
                Return Rects.All(Function(x) x.R1 = 1 AndAlso x.R2 = Worksheet.MaxRow)
            End Get
        End Property

        Private Sub Changed()
            Sheet.Book.Saved = False
            Application.Stamp += 1
        End Sub

        ''' <summary>Replaces What (with * ? ~ wildcards) by Replacement in the used cells; LookAt 1 whole cell, 2 part.</summary>
        Public Function Replace(ByVal What As Object, ByVal Replacement As Object, Optional ByVal LookAt As Object = Nothing, Optional ByVal SearchOrder As Object = Nothing, Optional ByVal MatchCase As Object = Nothing, Optional ByVal MatchByte As Object = Nothing, Optional ByVal SearchFormat As Object = Nothing, Optional ByVal ReplaceFormat As Object = Nothing) As Boolean
            Dim w As String = CStr(What)
            If w = "" Then Return True
            ' Left out, LookAt and MatchCase mean part-of-cell and case-blind on every call,
            ' whereas Excel reuses the settings of the last Find or Replace; SearchOrder,
            ' MatchByte and the format arguments are ignored.
            Dim whole As Boolean = Not None(LookAt) AndAlso CInt(LookAt) = 1
            Dim re As New Regex(Pattern(w, whole), If(Not None(MatchCase) AndAlso CBool(MatchCase), RegexOptions.None, RegexOptions.IgnoreCase) Or RegexOptions.Singleline)
            Dim used As Range = IntersectWith(Sheet.UsedRange)
            If used Is Nothing Then Return True
            Dim rep As String = CStr(Replacement).Replace("$", "$$")
            For Each cell As Range In used
                Dim c As IXLCell = cell.Cell(cell.Row, cell.Column)
                If c.IsEmpty() Then Continue For
                Dim text As String = If(c.HasFormula, "=" & c.FormulaA1, CStr(cell.Text))
                If re.IsMatch(text) Then WriteCell(c, If(text.StartsWith("'"), "'", "") & re.Replace(text, rep))
            Next
            Changed()
            Return True
        End Function

        ''' <summary>Pastes the last copied range: all (-4104), values (-4163), formulas (-4123), formats (-4122) or
        ''' column widths (8), tiled over this range; Operation 2 add, 3 subtract, 4 multiply, 5 divide.</summary>
        Public Sub PasteSpecial(Optional ByVal Paste As Object = Nothing, Optional ByVal Operation As Object = Nothing, Optional ByVal SkipBlanks As Object = Nothing, Optional ByVal Transpose As Object = Nothing)
            Dim src As Range = CopySource
            If src Is Nothing Then Throw Application.ExcelError("类 Range 的 PasteSpecial 方法无效")
            Dim kind As Integer = If(None(Paste), -4104, CInt(Paste))
            ' Transpose is ignored, so the source is never turned on its side as Excel does when
            ' Transpose is True.
            Dim op As Integer = If(None(Operation), 0, CInt(Operation))
            Dim s As Rect = src.Rects(0)
            Dim sr As Integer = s.R2 - s.R1 + 1, sc As Integer = s.C2 - s.C1 + 1
            Dim targets As List(Of Rect) = Rects
            If Rects.Count = 1 AndAlso A.CellCount = 1 Then targets = New List(Of Rect) From {New Rect(A.R1, A.C1, A.R1 + sr - 1, A.C1 + sc - 1)}
            For Each t As Rect In targets
                If kind = 8 Then
                    For c As Integer = t.C1 To t.C2
                        Sheet.WS.Column(c).Width = src.Sheet.WS.Column(s.C1 + (c - t.C1) Mod sc).Width
                    Next
                    Continue For
                End If
                For r As Integer = t.R1 To t.R2
                    For c As Integer = t.C1 To t.C2
                        Dim from As IXLCell = src.Sheet.WS.Cell(s.R1 + (r - t.R1) Mod sr, s.C1 + (c - t.C1) Mod sc)
                        Dim dest As IXLCell = Cell(r, c)
                        If kind = -4104 OrElse kind = -4122 Then dest.Style = from.Style
                        If kind = -4122 Then Continue For
                        If Not None(SkipBlanks) AndAlso CBool(SkipBlanks) AndAlso from.IsEmpty() Then Continue For
                        Dim v As Object = ReadCell(from)
                        If op >= 2 AndAlso op <= 5 Then
                            Dim d As Object = ReadCell(dest)
                            If Not (d Is Nothing OrElse TypeOf d Is Double) OrElse Not (v Is Nothing OrElse TypeOf v Is Double) Then Continue For
                            Dim x As Double = If(d Is Nothing, 0, CDbl(d)), y As Double = If(v Is Nothing, 0, CDbl(v))
                            Select Case op
                                Case 2 : v = x + y
                                Case 3 : v = x - y
                                Case 4 : v = x * y
                                Case 5 : If y = 0 Then v = "#DIV/0!" Else v = x / y
                            End Select
                            WriteCell(dest, v)
                        ElseIf kind <> -4163 AndAlso from.HasFormula Then
                            dest.FormulaR1C1 = from.FormulaR1C1
                        Else
                            WriteCell(dest, If(from.DataType = XLDataType.Text AndAlso TypeOf v Is String, "'" & CStr(v), v))
                        End If
                    Next
                Next
            Next
            Changed()
        End Sub

        ''' <summary>Copies the top row of each area, values, formulas (relative) and formats, into the rows below.</summary>
        Public Sub FillDown()
            For Each a As Rect In Rects
                For c As Integer = a.C1 To a.C2
                    Dim top As IXLCell = Cell(a.R1, c)
                    For r As Integer = a.R1 + 1 To a.R2
                        Dim d As IXLCell = Cell(r, c)
                        d.Style = top.Style
                        If top.HasFormula Then
                            d.FormulaR1C1 = top.FormulaR1C1
                        Else
                            WriteCell(d, If(top.DataType = XLDataType.Text AndAlso Not top.IsEmpty(), "'" & top.GetString(), ReadCell(top)))
                        End If
                    Next
                Next
            Next
            Changed()
        End Sub

        ''' <summary>Whole rows or columns are inserted before this range; cells shift down (xlShiftDown -4121, the
        ''' default) or right (xlShiftToRight -4161).</summary>
        Public Function Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing) As Boolean
            For Each a As Rect In Rects.OrderByDescending(Function(x) x.R1).ThenByDescending(Function(x) x.C1)
                If WholeRows Then
                    Sheet.WS.Row(a.R1).InsertRowsAbove(a.R2 - a.R1 + 1)
                ElseIf WholeColumns Then
                    Sheet.WS.Column(a.C1).InsertColumnsBefore(a.C2 - a.C1 + 1)
                ElseIf Not None(Shift) AndAlso CInt(Shift) = -4161 Then
                    XRange(a).InsertColumnsBefore(a.C2 - a.C1 + 1)
                Else
                    ' With Shift left out the cells always shift down here, whereas Excel picks
                    ' the direction from the shape of the range; CopyOrigin is ignored.
                    XRange(a).InsertRowsAbove(a.R2 - a.R1 + 1)
                End If
            Next
            Changed()
            Return True
        End Function

        ''' <summary>Whole rows or columns are removed; cells shift up (xlShiftUp -4162) or left (xlShiftToLeft -4159).</summary>
        Public Function Delete(Optional ByVal Shift As Object = Nothing) As Boolean
            For Each a As Rect In Rects.OrderByDescending(Function(x) x.R1).ThenByDescending(Function(x) x.C1)
                If WholeRows Then
                    Sheet.WS.Rows(a.R1, a.R2).Delete()
                ElseIf WholeColumns Then
                    Sheet.WS.Columns(a.C1, a.C2).Delete()
                Else
                    Dim left As Boolean = If(None(Shift), a.R2 - a.R1 > a.C2 - a.C1, CInt(Shift) = -4159)
                    XRange(a).Delete(If(left, XLShiftDeletedCells.ShiftCellsLeft, XLShiftDeletedCells.ShiftCellsUp))
                End If
            Next
            Changed()
            Return True
        End Function

        Public ReadOnly Property HasArray As Boolean
            Get
                Return Cell(A.R1, A.C1).HasArrayFormula
            End Get
        End Property

        ''' <summary>The whole array formula range that holds the first cell.</summary>
        Public ReadOnly Property CurrentArray As Object
            Get
                Return New Range(Sheet, Cell(A.R1, A.C1).FormulaReference)
            End Get
        End Property

        Public Property FormulaArray As Object
            Get
                Dim c As IXLCell = Cell(A.R1, A.C1)
                Return If(c.HasFormula, "=" & c.FormulaA1, CStr(If(ReadCell(c), "")))
            End Get
            Set(ByVal value As Object)
                XRange(A).FormulaA1 = "{" & CStr(value).TrimStart("="c) & "}"
                Changed()
            End Set
        End Property

        Private Function MergedAt(ByVal r As Integer, ByVal c As Integer) As IXLRange
            For Each m As IXLRange In Sheet.WS.MergedRanges
                Dim ad As IXLRangeAddress = m.RangeAddress
                If r >= ad.FirstAddress.RowNumber AndAlso r <= ad.LastAddress.RowNumber AndAlso c >= ad.FirstAddress.ColumnNumber AndAlso c <= ad.LastAddress.ColumnNumber Then Return m
            Next
            Return Nothing
        End Function

        ''' <summary>The merged area that holds the first cell, or that cell alone.</summary>
        Public ReadOnly Property MergeArea(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim m As IXLRange = MergedAt(A.R1, A.C1)
                Dim r As Range
                If m Is Nothing Then
                    r = New Range(Sheet, A.R1, A.C1, A.R1, A.C1)
                Else
                    r = New Range(Sheet, m.RangeAddress)
                End If
                If None(Index) Then Return r
                Return r.Item(Index)
            End Get
        End Property

        Public ReadOnly Property MergeCells As Object
            Get
                ' Only the first cell is checked, so a partly merged range gives that cell's
                ' state, where Excel gives Null for a range that mixes merged and unmerged cells.
                Return MergedAt(A.R1, A.C1) IsNot Nothing
            End Get
        End Property

        ''' <summary>Merges each area (each row of it with Across); only the top-left value stays.</summary>
        Public Sub Merge(Optional ByVal Across As Object = Nothing)
            For Each a As Rect In Rects
                Dim parts As New List(Of Rect)
                If Not None(Across) AndAlso CBool(Across) Then
                    For r As Integer = a.R1 To a.R2
                        parts.Add(New Rect(r, a.C1, r, a.C2))
                    Next
                Else
                    parts.Add(a)
                End If
                For Each p As Rect In parts
                    If p.CellCount = 1 Then Continue For
                    For Each m As IXLRange In Sheet.WS.MergedRanges.ToList()
                        If New Range(Sheet, p.R1, p.C1, p.R2, p.C2).IntersectWith(New Range(Sheet, m.RangeAddress)) IsNot Nothing Then m.Unmerge()
                    Next
                    Dim first As Object = ReadCell(Cell(p.R1, p.C1))
                    For r As Integer = p.R1 To p.R2
                        For c As Integer = p.C1 To p.C2
                            If r <> p.R1 OrElse c <> p.C1 Then Cell(r, c).Clear(XLClearOptions.Contents)
                        Next
                    Next
                    XRange(p).Merge()
                Next
            Next
            Changed()
        End Sub

        Public Sub UnMerge()
            For Each m As IXLRange In Sheet.WS.MergedRanges.ToList()
                If IntersectWith(New Range(Sheet, m.RangeAddress)) IsNot Nothing Then m.Unmerge()
            Next
            Changed()
        End Sub
    End Class

End Namespace
