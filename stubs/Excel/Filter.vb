' Stand-in for Excel's Range.Sort, Range.AutoFilter (with the sheet's AutoFilterMode and FilterMode) and
' Range.SpecialCells. Not Excel; see README.
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        ''' <summary>The AutoFilter's range and each field's criteria (one or two, and whether both must hold).</summary>
        Friend FilterArea As Range
        Friend ReadOnly FilterCriteria As New Dictionary(Of Integer, Tuple(Of String, String, Boolean))

        Public Property AutoFilterMode As Boolean
            Get
                Return FilterArea IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value Then Exit Property
                If FilterArea IsNot Nothing Then WS.Rows(FilterArea.Row + 1, FilterArea.Row + FilterArea.Rows.Count - 1).Unhide()
                FilterArea = Nothing
                FilterCriteria.Clear()
                Application.Stamp += 1
            End Set
        End Property

        Public ReadOnly Property FilterMode As Boolean
            Get
                Return FilterCriteria.Count > 0
            End Get
        End Property

        Friend Sub ApplyFilter()
            Dim a As Rect = FilterArea.Rects(0)
            For r As Integer = a.R1 + 1 To a.R2
                Dim show As Boolean = True
                For Each kv In FilterCriteria
                    Dim text As String = CStr(New Range(Me, r, a.C1 + kv.Key - 1, r, a.C1 + kv.Key - 1).Text)
                    Dim c As Tuple(Of String, String, Boolean) = kv.Value
                    Dim ok As Boolean = Excel.Range.Matches(text, c.Item1)
                    If c.Item2 IsNot Nothing Then ok = If(c.Item3, ok AndAlso Excel.Range.Matches(text, c.Item2), ok OrElse Excel.Range.Matches(text, c.Item2))
                    If Not ok Then show = False : Exit For
                Next
                If show Then WS.Row(r).Unhide() Else WS.Row(r).Hide()
            Next
            Application.Stamp += 1
        End Sub
    End Class

    Partial Public Class Range
        ''' <summary>An AutoFilter criterion: "" or "=" blank, "&lt;&gt;" not blank, "x" equal, "&lt;&gt;x" not equal, with * ? wildcards,
        ''' and the comparisons &gt; &lt; &gt;= &lt;= on numbers.</summary>
        Friend Shared Function Matches(ByVal text As String, ByVal crit As String) As Boolean
            If crit = "" OrElse crit = "=" Then Return text = ""
            If crit = "<>" Then Return text <> ""
            Dim m As Match = Regex.Match(crit, "^(<>|>=|<=|>|<|=)?(.*)$", RegexOptions.Singleline)
            Dim op As String = m.Groups(1).Value, what As String = m.Groups(2).Value
            If op.Length > 0 AndAlso op <> "=" AndAlso op <> "<>" Then
                Dim x, y As Double
                ' Only numbers compare here. If the cell or the criterion does not parse as a
                ' Double, the test fails, whereas Excel's AutoFilter also compares text with these
                ' operators.
                If Not Double.TryParse(text, x) OrElse Not Double.TryParse(what, y) Then Return False
                Select Case op
                    Case ">" : Return x > y
                    Case "<" : Return x < y
                    Case ">=" : Return x >= y
                    Case Else : Return x <= y
                End Select
            End If
            Dim eq As Boolean = Regex.IsMatch(text, Pattern(what, True), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Return If(op = "<>", Not eq, eq)
        End Function

        ''' <summary>With a field: filters that column (relative to the filter range, which is this range, or the data
        ''' around it when it is one cell or whole columns). Without arguments: turns the filter off, or on with no criteria.</summary>
        Public Function AutoFilter(Optional ByVal Field As Object = Nothing, Optional ByVal Criteria1 As Object = Nothing, Optional ByVal [Operator] As Object = Nothing, Optional ByVal Criteria2 As Object = Nothing, Optional ByVal VisibleDropDown As Object = Nothing) As Object
            If None(Field) AndAlso Sheet.FilterArea IsNot Nothing Then
                Sheet.AutoFilterMode = False
                Return True
            End If
            If Sheet.FilterArea Is Nothing Then
                Dim area As Range = Me
                Dim used As Range = Sheet.UsedRange
                Dim lastRow As Integer = used.Row + used.Rows.Count - 1, lastCol As Integer = used.Column + used.Columns.Count - 1
                If Count = 1 Then
                    area = New Range(Sheet, used.Row, used.Column, lastRow, lastCol)
                ElseIf A.R2 - A.R1 > 100000 Then
                    area = New Range(Sheet, used.Row, A.C1, lastRow, Math.Max(A.C1, Math.Min(A.C2, lastCol)))
                End If
                Sheet.FilterArea = area
            End If
            If Not None(Field) Then
                Dim c1 As String = If(None(Criteria1), "", CStr(Criteria1))
                Dim c2 As String = If(None(Criteria2), Nothing, CStr(Criteria2))
                ' Any operator other than 2 (xlOr) is taken as xlAnd. Excel's other operators,
                ' such as xlTop10Items or xlFilterValues, are therefore not honoured, and
                ' Criteria1 is matched as plain text.
                Sheet.FilterCriteria(CInt(Field)) = Tuple.Create(c1, c2, None([Operator]) OrElse CInt([Operator]) <> 2)
            End If
            Sheet.ApplyFilter()
            Return True
        End Function

        ''' <summary>Sorts the rows of the range by up to three keys (Order 1 ascending, 2 descending): numbers before
        ''' text, blanks last. Header 1 keeps the first row in place. Values, formulas and formats move with their rows.</summary>
        Public Function Sort(Optional ByVal Key1 As Object = Nothing, Optional ByVal Order1 As Object = Nothing, Optional ByVal Key2 As Object = Nothing, Optional ByVal Type As Object = Nothing, Optional ByVal Order2 As Object = Nothing, Optional ByVal Key3 As Object = Nothing, Optional ByVal Order3 As Object = Nothing, Optional ByVal Header As Object = Nothing, Optional ByVal OrderCustom As Object = Nothing, Optional ByVal MatchCase As Object = Nothing, Optional ByVal Orientation As Object = Nothing, Optional ByVal SortMethod As Object = Nothing) As Object
            ' Orientation, OrderCustom, SortMethod and Type are ignored, so this always reorders
            ' rows top to bottom, unlike Excel, which can also sort columns left to right.
            Dim a As Rect = A
            Dim used As Range = Sheet.UsedRange
            a.R2 = Math.Min(a.R2, used.Row + used.Rows.Count - 1)
            a.C2 = Math.Min(a.C2, used.Column + used.Columns.Count - 1)
            ' Only Header 1 (xlYes) skips the first row. xlGuess (0) is treated as no header here,
            ' while Excel decides from the data.
            If Not None(Header) AndAlso CInt(Header) = 1 Then a.R1 += 1
            If a.R2 <= a.R1 Then Return True
            Dim keys As New List(Of Tuple(Of Integer, Boolean))
            For Each k In {Tuple.Create(Key1, Order1), Tuple.Create(Key2, Order2), Tuple.Create(Key3, Order3)}
                If None(k.Item1) Then Continue For
                Dim col As Integer = If(TypeOf k.Item1 Is Range, CType(k.Item1, Range).Column, Parse(Sheet, CStr(k.Item1)).Column)
                keys.Add(Tuple.Create(col, Not None(k.Item2) AndAlso CInt(k.Item2) = 2))
            Next
            Dim rows As New List(Of Integer)
            For r As Integer = a.R1 To a.R2
                rows.Add(r)
            Next
            Dim ordered As List(Of Integer) = rows.OrderBy(Function(r) 0).ToList()
            Dim cmp As Comparison(Of Integer) = Function(x, y)
                                                    For Each k In keys
                                                        Dim c As Integer = CompareCells(ReadCell(Cell(x, k.Item1)), ReadCell(Cell(y, k.Item1)), k.Item2)
                                                        If c <> 0 Then Return c
                                                    Next
                                                    Return x.CompareTo(y)
                                                End Function
            ordered.Sort(cmp)
            Dim tmp As IXLWorksheet = Sheet.Book.XL.AddWorksheet("~sort" & Guid.NewGuid().ToString("N").Substring(0, 20))
            Try
                Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).CopyTo(tmp.Cell(1, 1))
                For i As Integer = 0 To ordered.Count - 1
                    tmp.Range(ordered(i) - a.R1 + 1, 1, ordered(i) - a.R1 + 1, a.C2 - a.C1 + 1).CopyTo(Sheet.WS.Cell(a.R1 + i, a.C1))
                Next
            Finally
                Sheet.Book.XL.Worksheets.Delete(tmp.Name)
            End Try
            Changed()
            Return True
        End Function

        Private Shared Function CompareCells(ByVal x As Object, ByVal y As Object, ByVal desc As Boolean) As Integer
            If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, If(y Is Nothing, 0, 1), -1)
            Dim rank As Func(Of Object, Integer) = Function(v) If(TypeOf v Is Double OrElse TypeOf v Is Date, 0, If(TypeOf v Is String, 1, 2))
            Dim c As Integer = rank(x).CompareTo(rank(y))
            If c = 0 Then
                If TypeOf x Is String Then
                    ' Text compares case-insensitively whatever MatchCase says, whereas Excel
                    ' honours MatchCase True.
                    c = String.Compare(CStr(x), CStr(y), StringComparison.CurrentCultureIgnoreCase)
                ElseIf TypeOf x Is Date OrElse TypeOf y Is Date Then
                    c = If(TypeOf x Is Date, CDate(x).ToOADate(), CDbl(x)).CompareTo(If(TypeOf y Is Date, CDate(y).ToOADate(), CDbl(y)))
                Else
                    c = Comparer.Default.Compare(x, y)
                End If
            End If
            Return If(desc, -c, c)
        End Function

        ''' <summary>The cells of a kind within the used part of the range: 4 blanks, -4123 formulas, 2 constants (Value
        ''' 1 numbers, 2 text, 4 logical, 16 errors), -4144 comments, 12 visible. Error 1004 when there are none.</summary>
        Public Function SpecialCells(ByVal Type As Object, Optional ByVal Value As Object = Nothing) As Object
            Dim kind As Integer = CInt(Type)
            Dim mask As Integer = If(None(Value), 23, CInt(Value))
            ' The scope is always this range cut to the used range. Excel, when called on a single
            ' cell, searches the whole sheet's used range instead.
            Dim scope As Range = If(kind = 12, Me, IntersectWith(Sheet.UsedRange))
            If scope Is Nothing Then Throw Application.ExcelError("没有找到单元格。")
            If kind = 12 Then
                Dim used As Range = Sheet.UsedRange
                scope = New Range(Sheet, scope.Rects.Select(Function(x) New Rect(x.R1, x.C1, Math.Min(x.R2, Math.Max(x.R1, used.Row + used.Rows.Count - 1)), Math.Min(x.C2, Math.Max(x.C1, used.Column + used.Columns.Count - 1)))).ToList())
            End If
            Dim hits As New List(Of Rect)
            For Each a As Rect In scope.Rects
                For r As Integer = a.R1 To a.R2
                    Dim runStart As Integer = -1
                    For c As Integer = a.C1 To a.C2 + 1
                        Dim ok As Boolean = c <= a.C2 AndAlso IsKind(r, c, kind, mask)
                        If ok AndAlso runStart < 0 Then runStart = c
                        If Not ok AndAlso runStart >= 0 Then
                            hits.Add(New Rect(r, runStart, r, c - 1))
                            runStart = -1
                        End If
                    Next
                Next
            Next
            If hits.Count = 0 Then Throw Application.ExcelError("没有找到单元格。")
            Dim merged As New List(Of Rect)
            For Each h As Rect In hits
                Dim i As Integer = merged.FindIndex(Function(m) m.C1 = h.C1 AndAlso m.C2 = h.C2 AndAlso m.R2 = h.R1 - 1)
                If i >= 0 Then
                    Dim m As Rect = merged(i)
                    m.R2 = h.R2
                    merged(i) = m
                Else
                    merged.Add(h)
                End If
            Next
            Return New Range(Sheet, merged)
        End Function

        Private Function IsKind(ByVal r As Integer, ByVal c As Integer, ByVal kind As Integer, ByVal mask As Integer) As Boolean
            Dim cell As IXLCell = Me.Cell(r, c)
            Select Case kind
                Case 4 : Return cell.IsEmpty() AndAlso Not cell.IsMerged() OrElse cell.IsEmpty() AndAlso MergedAt(r, c).FirstCell().Address.Equals(cell.Address)
                Case -4144 : Return cell.HasComment
                Case 12 : Return Not Sheet.WS.Row(r).IsHidden AndAlso Not Sheet.WS.Column(c).IsHidden
                Case -4123, 2
                    If cell.IsEmpty() OrElse cell.HasFormula <> (kind = -4123) Then Return False
                    Dim v As Object = ReadCell(cell)
                    Dim bit As Integer = If(TypeOf v Is Double OrElse TypeOf v Is Date, 1, If(TypeOf v Is Boolean, 4, If(TypeOf v Is String AndAlso CStr(v).StartsWith("#"), 16, 2)))
                    Return (mask And bit) <> 0
            End Select
            ' Any other Type, such as Excel's xlCellTypeLastCell (11), matches no cell here and so
            ' ends in the "no cells" error, where Excel returns cells.
            Return False
        End Function
    End Class

End Namespace
