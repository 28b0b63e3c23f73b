' Stand-in for Excel's pivot tables: the cache's source range, row fields and data fields; the summary (tabular, one
' row per combination of row-field values, then a 总计 row) is computed into the destination cells after every
' change. Not Excel; see README.
Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Workbook
        Public Function PivotCaches() As PivotCaches
            Return New PivotCaches(Me)
        End Function
    End Class

    Partial Public Class Worksheet
        Friend ReadOnly PivotList As New List(Of PivotTable)

        Public Function PivotTables(Optional ByVal Index As Object = Nothing) As Object
            If Excel.Range.None(Index) Then Return PivotList.ToList()
            If TypeOf Index Is String Then Return PivotList.First(Function(p) p.Name = CStr(Index))
            Return PivotList(CInt(Index) - 1)
        End Function
    End Class

    Public Class PivotCaches
        Private ReadOnly mBook As Workbook
        Friend Sub New(ByVal book As Workbook)
            mBook = book
        End Sub
        Public Function Create(ByVal SourceType As Object, Optional ByVal SourceData As Object = Nothing, Optional ByVal Version As Object = Nothing) As PivotCache
            Dim src As Range = If(TypeOf SourceData Is Range, CType(SourceData, Range), mBook.App.ParseReference(CStr(SourceData)))
            Return New PivotCache(src)
        End Function
    End Class

    Public Class PivotCache
        Friend ReadOnly Source As Range
        Friend Sub New(ByVal src As Range)
            Source = src
        End Sub

        ''' <summary>TableDestination is a Range or an address such as "Sheet1!R3C1".</summary>
        Public Function CreatePivotTable(ByVal TableDestination As Object, Optional ByVal TableName As Object = Nothing, Optional ByVal ReadData As Object = Nothing, Optional ByVal DefaultVersion As Object = Nothing) As PivotTable
            Dim dest As Range
            If TypeOf TableDestination Is Range Then
                dest = TableDestination
            Else
                Dim s As String = CStr(TableDestination)
                Dim m = Text.RegularExpressions.Regex.Match(s, "^(.*)!R(\d+)C(\d+)$", Text.RegularExpressions.RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim sheet As Worksheet = Source.Sheet.Book.Sheets(m.Groups(1).Value.Trim("'"c))
                    dest = New Range(sheet, CInt(m.Groups(2).Value), CInt(m.Groups(3).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value))
                Else
                    dest = Source.Sheet.Book.App.ParseReference(s)
                End If
            End If
            Dim t As New PivotTable(Me, dest, If(Range.None(TableName), "数据透视表" & (dest.Sheet.PivotList.Count + 1), CStr(TableName)))
            dest.Sheet.PivotList.Add(t)
            t.Refresh()
            Return t
        End Function
    End Class

    Public Class PivotTable
        Friend ReadOnly Cache As PivotCache
        Friend ReadOnly Destination As Range
        Friend ReadOnly Fields As New List(Of PivotField)
        Friend ReadOnly DataFields As New List(Of PivotField)
        Private mWritten As Rect
        Public ReadOnly Property Name As String
        Public Property InGridDropZones As Boolean
        Public Property MergeLabels As Boolean
        Public ReadOnly Property DataPivotField As New PivotField(Nothing, "Values", 0)

        Friend Sub New(ByVal cache As PivotCache, ByVal dest As Range, ByVal name As String)
            Me.Cache = cache
            Destination = dest
            Me.Name = name
            Dim src As Rect = cache.Source.Rects(0)
            For c As Integer = src.C1 To src.C2
                Fields.Add(New PivotField(Me, CStr(New Range(cache.Source.Sheet, src.R1, c, src.R1, c).Text), c - src.C1))
            Next
        End Sub

        Public Function PivotFields(Optional ByVal Index As Object = Nothing) As Object
            If Range.None(Index) Then Return Fields.ToList()
            If TypeOf Index Is String Then Return Fields.First(Function(f) f.Name = CStr(Index))
            Return Fields(CInt(Index) - 1)
        End Function

        ''' <summary>Adds a value field that sums (-4157), averages (-4106) or counts (-4112) the field.</summary>
        Public Function AddDataField(ByVal Field As Object, Optional ByVal Caption As Object = Nothing, Optional ByVal [Function] As Object = Nothing) As PivotField
            Dim f As PivotField = Field
            Dim d As New PivotField(Me, f.Name, f.Column) With {.IsData = True}
            d.SetQuietly(If(Range.None(Caption), "求和项:" & f.Name, CStr(Caption)), If(Range.None([Function]), -4157, CInt([Function])))
            DataFields.Add(d)
            Refresh()
            Return d
        End Function

        Public Sub RowAxisLayout(ByVal RowLayout As Integer)
            ' RowLayout is ignored and the summary stays tabular, while Excel's compact and
            ' outline layouts place the row fields differently.
            Refresh()
        End Sub

        Public ReadOnly Property TableRange1 As Range
            Get
                Return New Range(Destination.Sheet, mWritten.R1, mWritten.C1, mWritten.R2, mWritten.C2)
            End Get
        End Property

        ''' <summary>Writes the summary: the row fields in Position order, their distinct combinations sorted, each data
        ''' field's sum, average or count, and a total row.</summary>
        Friend Sub Refresh()
            Dim sheet As Worksheet = Destination.Sheet
            If mWritten.R1 > 0 Then sheet.WS.Range(mWritten.R1, mWritten.C1, mWritten.R2, mWritten.C2).Clear()
            ' Only row fields (orientation 1) are laid out; column and page fields are left out of
            ' the summary, whereas Excel spreads column-field values across columns and filters by
            ' page fields.
            Dim rows As List(Of PivotField) = Fields.Where(Function(f) CInt(f.Orientation) = 1).OrderBy(Function(f) f.Position).ToList()
            Dim src As Rect = Cache.Source.Rects(0)
            Dim data As New List(Of Object())
            For r As Integer = src.R1 + 1 To src.R2
                Dim row(src.C2 - src.C1) As Object
                For c As Integer = src.C1 To src.C2
                    row(c - src.C1) = Range.ReadCell(Cache.Source.Sheet.WS.Cell(r, c))
                Next
                data.Add(row)
            Next
            Dim key As Func(Of Object(), String) = Function(row) String.Join(ChrW(1), rows.Select(Function(f) CStr(If(row(f.Column), ""))))
            Dim groups = data.GroupBy(key).ToList()
            groups.Sort(Function(x, y)
                            For Each f In rows
                                Dim c As Integer = Comparer.Default.Compare(Sortable(x.First()(f.Column)), Sortable(y.First()(f.Column)))
                                If c <> 0 Then Return c
                            Next
                            Return 0
                        End Function)
            Dim r0 As Integer = Destination.Row, c0 As Integer = Destination.Column
            Dim col As Integer = c0
            For Each f In rows
                Range.WriteCell(sheet.WS.Cell(r0, col), "'" & f.Name)
                col += 1
            Next
            For Each d In DataFields
                Range.WriteCell(sheet.WS.Cell(r0, col), "'" & d.Caption)
                col += 1
            Next
            Dim rowAt As Integer = r0 + 1
            For Each g In groups
                col = c0
                For Each f In rows
                    Range.WriteCell(sheet.WS.Cell(rowAt, col), g.First()(f.Column))
                    col += 1
                Next
                For Each d In DataFields
                    Range.WriteCell(sheet.WS.Cell(rowAt, col), d.Summarize(g))
                    col += 1
                Next
                rowAt += 1
            Next
            If DataFields.Count > 0 Then
                Range.WriteCell(sheet.WS.Cell(rowAt, c0), "'总计")
                col = c0 + Math.Max(rows.Count, 1)
                For Each d In DataFields
                    Range.WriteCell(sheet.WS.Cell(rowAt, col), d.Summarize(data))
                    col += 1
                Next
                rowAt += 1
            End If
            mWritten = New Rect(r0, c0, Math.Max(r0, rowAt - 1), Math.Max(c0, col - 1))
            Application.Stamp += 1
        End Sub

        Private Shared Function Sortable(ByVal v As Object) As IComparable
            If v Is Nothing Then Return ChrW(&HFFFF)
            If TypeOf v Is Double Then Return CDbl(v).ToString("000000000000000.##########")
            Return CStr(v)
        End Function
    End Class

    Public Class PivotField
        Private ReadOnly mTable As PivotTable
        Friend ReadOnly Column As Integer
        Friend IsData As Boolean
        Private mOrientation As Object = 0
        Private mPosition As Integer
        Private mCaption As String
        Private mFunction As Integer = -4157
        Public ReadOnly Property Name As String
        ''' <summary>
        ''' Subtotals is stored but never read, so no subtotal rows are written between groups,
        ''' while Excel shows a subtotal for each outer row field by default.
        ''' </summary>
        Public Property Subtotals As Object = New Boolean(11) {}

        Friend Sub New(ByVal table As PivotTable, ByVal name As String, ByVal column As Integer)
            mTable = table
            Me.Name = name
            Me.Column = column
            mCaption = name
        End Sub

        Friend Sub SetQuietly(ByVal caption As String, ByVal fn As Integer)
            mCaption = caption
            mFunction = fn
        End Sub

        Private Sub Changed()
            If mTable IsNot Nothing Then mTable.Refresh()
        End Sub

        ''' <summary>1 row field, 2 column field, 4 data field, 0 hidden.</summary>
        Public Property Orientation As Object
            Get
                Return mOrientation
            End Get
            Set(ByVal value As Object)
                ' Setting orientation 4 only stores the value and the field does not become a data
                ' field here, unlike Excel, where it adds a value field just as AddDataField does.
                mOrientation = value
                If CInt(value) = 1 AndAlso mPosition = 0 AndAlso mTable IsNot Nothing Then mPosition = mTable.Fields.Where(Function(f) CInt(f.Orientation) = 1).Count()
                Changed()
            End Set
        End Property

        Public Property Position As Object
            Get
                Return mPosition
            End Get
            Set(ByVal value As Object)
                mPosition = CInt(value)
                Changed()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                Changed()
            End Set
        End Property

        Public Property [Function] As Object
            Get
                Return mFunction
            End Get
            Set(ByVal value As Object)
                mFunction = CInt(value)
                Changed()
            End Set
        End Property

        Friend Function Summarize(ByVal rows As IEnumerable(Of Object())) As Object
            Dim values = rows.Select(Function(r) r(Column)).Where(Function(v) v IsNot Nothing).ToList()
            Dim nums = values.OfType(Of Double)().ToList()
            Select Case mFunction
                Case -4112 : Return CDbl(values.Count)
                Case -4106 : Return If(nums.Count = 0, CObj("#DIV/0!"), nums.Average())
                ' Any function other than count (-4112) or average (-4106), such as max or min,
                ' sums the numbers here, whereas Excel computes the function it was given.
                Case Else : Return nums.Sum()
            End Select
        End Function
    End Class

End Namespace
