' Stand-in for Excel's page setup, page breaks and printing. The pages follow from the row heights, column widths,
' paper size, orientation, margins and zoom; there is no printer, so PrintOut appends a line to print.log beside the
' program. Not Excel; see README.
Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Friend ReadOnly Setup As New PageSetup(Me)
        Friend ReadOnly ManualRowBreaks As New SortedSet(Of Integer)
        Friend ReadOnly ManualColumnBreaks As New SortedSet(Of Integer)

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return Setup
            End Get
        End Property

        Public ReadOnly Property HPageBreaks(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim b As New PageBreaks(Me, True)
                If Excel.Range.None(Index) Then Return b
                Return b.Item(Index)
            End Get
        End Property

        Public ReadOnly Property VPageBreaks(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim b As New PageBreaks(Me, False)
                If Excel.Range.None(Index) Then Return b
                Return b.Item(Index)
            End Get
        End Property

        Public Sub ResetAllPageBreaks()
            ManualRowBreaks.Clear()
            ManualColumnBreaks.Clear()
            Application.Stamp += 1
        End Sub

        ''' <summary>The first row (or column) of every page after the first: manual breaks and those the paper forces.</summary>
        Friend Function Breaks(ByVal rows As Boolean) As List(Of Integer)
            Dim used As Range = UsedRange
            Dim last As Integer = If(rows, used.Row + used.Rows.Count - 1, used.Column + used.Columns.Count - 1)
            Dim first As Integer = 1
            Dim area As String = CStr(Setup.PrintArea)
            If area <> "" Then
                Dim r As Range = Excel.Range.Parse(Me, area)
                first = If(rows, r.Row, r.Column)
                last = If(rows, r.Row + r.Rows.Count - 1, r.Column + r.Columns.Count - 1)
            End If
            Dim room As Double = Setup.Room(rows)
            Dim result As New List(Of Integer)
            Dim filled As Double = 0
            For i As Integer = first To last
                Dim size As Double = If(rows, Excel.Range.RowPoints(WS, i), Excel.Range.ColumnPoints(WS, i)) * Setup.Scale
                Dim manual As Boolean = If(rows, ManualRowBreaks, ManualColumnBreaks).Contains(i) AndAlso i > first
                If manual OrElse (filled + size > room AndAlso filled > 0) Then
                    result.Add(i)
                    filled = 0
                End If
                filled += size
            Next
            Return result
        End Function

        ''' <summary>No printer here: each call appends "sheet, from, to, copies" to print.log beside the program.</summary>
        Public Function PrintOut(Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing, Optional ByVal Copies As Object = Nothing, Optional ByVal Preview As Object = Nothing, Optional ByVal ActivePrinter As Object = Nothing, Optional ByVal PrintToFile As Object = Nothing, Optional ByVal Collate As Object = Nothing) As Object
            Dim pages As Integer = Setup.Pages.Count
            Dim a As Integer = If(Excel.Range.None(From), 1, CInt(From))
            Dim b As Integer = If(Excel.Range.None([To]), pages, CInt([To]))
            If a < 1 OrElse a > pages Then Throw Application.ExcelError("类 Worksheet 的 PrintOut 方法无效")
            Dim line As String = String.Join(vbTab, Name, a, Math.Min(b, pages), If(Excel.Range.None(Copies), 1, CInt(Copies)))
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "print.log"), line & vbLf)
            Return True
        End Function
    End Class

    Public Class PageBreaks
        Implements IEnumerable
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRows As Boolean
        Friend Sub New(ByVal sheet As Worksheet, ByVal rows As Boolean)
            mSheet = sheet
            mRows = rows
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mSheet.Breaks(mRows).Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As PageBreak
            Get
                Return New PageBreak(mSheet, mRows, mSheet.Breaks(mRows)(CInt(Index) - 1))
            End Get
        End Property

        ''' <summary>A manual break before the row (or column) of Before.</summary>
        Public Function Add(ByVal Before As Object) As PageBreak
            Dim r As Range = Before
            Dim at As Integer = If(mRows, r.Row, r.Column)
            If mRows Then mSheet.ManualRowBreaks.Add(at) Else mSheet.ManualColumnBreaks.Add(at)
            Application.Stamp += 1
            Return New PageBreak(mSheet, mRows, at)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mSheet.Breaks(mRows).Select(Function(i) New PageBreak(mSheet, mRows, i)).GetEnumerator()
        End Function
    End Class

    Public Class PageBreak
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRows As Boolean
        Private ReadOnly mAt As Integer
        Friend Sub New(ByVal sheet As Worksheet, ByVal rows As Boolean, ByVal at As Integer)
            mSheet = sheet
            mRows = rows
            mAt = at
        End Sub

        ''' <summary>The first cell after the break.</summary>
        Public ReadOnly Property Location As Range
            Get
                Return If(mRows, New Range(mSheet, mAt, 1, mAt, 1), New Range(mSheet, 1, mAt, 1, mAt))
            End Get
        End Property

        ''' <summary>-4135 manual, -4105 automatic.</summary>
        Public ReadOnly Property Type As Integer
            Get
                Return If(If(mRows, mSheet.ManualRowBreaks, mSheet.ManualColumnBreaks).Contains(mAt), -4135, -4105)
            End Get
        End Property

        Public Sub Delete()
            If mRows Then mSheet.ManualRowBreaks.Remove(mAt) Else mSheet.ManualColumnBreaks.Remove(mAt)
        End Sub
    End Class

    ''' <summary>The page settings of a sheet, kept as Excel keeps them (margins in points), with Excel's defaults.</summary>
    Public Class PageSetup
        Private ReadOnly mSheet As Worksheet
        Public Property PrintTitleRows As Object = ""
        Public Property PrintTitleColumns As Object = ""
        Public Property PrintArea As Object = ""
        Public Property LeftHeader As Object = ""
        Public Property CenterHeader As Object = ""
        Public Property RightHeader As Object = ""
        Public Property LeftFooter As Object = ""
        Public Property CenterFooter As Object = ""
        Public Property RightFooter As Object = ""
        Public Property LeftMargin As Object = 50.4
        Public Property RightMargin As Object = 50.4
        Public Property TopMargin As Object = 54.0
        Public Property BottomMargin As Object = 54.0
        Public Property HeaderMargin As Object = 21.6
        Public Property FooterMargin As Object = 21.6
        Public Property PrintHeadings As Object = False
        Public Property PrintGridlines As Object = False
        Public Property PrintComments As Object = -4142
        Public Property PrintQuality As Object = New Object() {600, 600}
        Public Property CenterHorizontally As Object = False
        Public Property CenterVertically As Object = False
        ''' <summary>1 portrait, 2 landscape.</summary>
        Public Property Orientation As Object = 1
        Public Property Draft As Object = False
        ''' <summary>9 A4, 1 Letter, 8 A3, 11 A5.</summary>
        Public Property PaperSize As Object = 9
        Public Property FirstPageNumber As Object = -4105
        Public Property Order As Object = 1
        Public Property BlackAndWhite As Object = False
        ''' <summary>A percentage, or False when the page is fitted by FitToPagesWide/Tall.</summary>
        Public Property Zoom As Object = 100
        Public Property FitToPagesWide As Object = 1
        Public Property FitToPagesTall As Object = 1
        Public Property PrintErrors As Object = 0
        Public Property OddAndEvenPagesHeaderFooter As Object = False
        Public Property DifferentFirstPageHeaderFooter As Object = False
        Public Property ScaleWithDocHeaderFooter As Object = True
        Public Property AlignMarginsHeaderFooter As Object = True

        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub

        Friend ReadOnly Property Scale As Double
            Get
                If TypeOf Zoom Is Boolean OrElse Not IsNumeric(Zoom) Then Return 1
                Return CDbl(Zoom) / 100
            End Get
        End Property

        ''' <summary>Points of paper left for rows (or columns) on a page, after margins.</summary>
        Friend Function Room(ByVal rows As Boolean) As Double
            Dim w, h As Double
            Select Case CInt(PaperSize)
                Case 1 : w = 612 : h = 792
                Case 8 : w = 842 : h = 1191
                Case 11 : w = 420 : h = 595
                Case Else : w = 595 : h = 842
            End Select
            If CInt(Orientation) = 2 Then
                Dim t As Double = w : w = h : h = t
            End If
            Return If(rows, h - CDbl(TopMargin) - CDbl(BottomMargin), w - CDbl(LeftMargin) - CDbl(RightMargin))
        End Function

        Public ReadOnly Property Pages As PageCount
            Get
                Return New PageCount((mSheet.Breaks(True).Count + 1) * (mSheet.Breaks(False).Count + 1))
            End Get
        End Property
    End Class

    Public Class PageCount
        Public ReadOnly Property Count As Integer
        Friend Sub New(ByVal n As Integer)
            Count = n
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Interop.Excel
    Public Class GroupPageBreaks
        Private ReadOnly mSheets As List(Of Worksheet)
        Friend Sub New(ByVal sheets As List(Of Worksheet))
            mSheets = sheets
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mSheets(0).Breaks(True).Count
            End Get
        End Property
        Public Function Add(ByVal Before As Object) As PageBreak
            Dim result As PageBreak = Nothing
            For Each s As Worksheet In mSheets
                result = New PageBreaks(s, True).Add(New Range(s, CType(Before, Range).Row, 1, CType(Before, Range).Row, 1))
            Next
            Return result
        End Function
    End Class
End Namespace
