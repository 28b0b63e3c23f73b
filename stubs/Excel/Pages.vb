' Stand-in for Excel's page setup, page breaks and printing. The pages follow from the row heights, column widths,
' paper size, orientation, margins and zoom; there is no printer, so PrintOut appends a line to print.log beside the
' program. Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Friend ReadOnly Setup As New PageSetup(Me)

        ''' <summary>The manual breaks kept in the sheet's own page setup, each as the row (or column) it follows.</summary>
        Friend Function ManualBreaks(ByVal rows As Boolean) As List(Of Integer)
            Return If(rows, WS.PageSetup.RowBreaks, WS.PageSetup.ColumnBreaks)
        End Function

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
            ManualBreaks(True).Clear()
            ManualBreaks(False).Clear()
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
                Dim manual As Boolean = ManualBreaks(rows).Contains(i - 1) AndAlso i > first
                ' Breaks come only from manual breaks and the row or column sizes measured against
                ' the paper room, so rows or columns repeated as print titles take no room here,
                ' while Excel reserves space for them on every page.
                If manual OrElse (filled + size > room AndAlso filled > 0) Then
                    result.Add(i)
                    filled = 0
                End If
                filled += size
            Next
            Return result
        End Function

        ''' <summary>No printer here: each call appends "sheet, from, to, copies" to print.log beside the program. Pages
        ''' past the last print nothing, as in Excel.</summary>
        Public Function PrintOut(Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing, Optional ByVal Copies As Object = Nothing, Optional ByVal Preview As Object = Nothing, Optional ByVal ActivePrinter As Object = Nothing, Optional ByVal PrintToFile As Object = Nothing, Optional ByVal Collate As Object = Nothing) As Object
            ' Only From, To and Copies are read; Preview, ActivePrinter, PrintToFile and Collate
            ' are ignored, whereas Excel shows a preview when Preview is True and sends the job to
            ' the named printer or to a file.
            Dim pages As Integer = Setup.Pages.Count
            Dim a As Integer = If(Excel.Range.None(From), 1, CInt(From))
            Dim b As Integer = If(Excel.Range.None([To]), pages, CInt([To]))
            If a < 1 Then Throw Application.ExcelError("类 Worksheet 的 PrintOut 方法无效")
            If a > pages Then Return True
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
            If Not mSheet.ManualBreaks(mRows).Contains(at - 1) Then mSheet.ManualBreaks(mRows).Add(at - 1)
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
                Return If(mSheet.ManualBreaks(mRows).Contains(mAt - 1), -4135, -4105)
            End Get
        End Property

        Public Sub Delete()
            mSheet.ManualBreaks(mRows).Remove(mAt - 1)
        End Sub
    End Class

    ''' <summary>The page settings of a sheet as Excel gives them (margins in points), with Excel's defaults. Margins,
    ''' orientation, paper size, headers and footers, print titles and area, centring, zoom and fitting are kept in the
    ''' sheet's own page setup, so they are saved with the workbook and read back when it opens.</summary>
    Public Class PageSetup
        Private ReadOnly mSheet As Worksheet
        ''' <summary>
        ''' These settings live only on this object and are never written to the sheet's own page
        ''' setup, so unlike Excel they are not saved with the workbook.
        ''' </summary>
        Public Property PrintHeadings As Object = False
        Public Property PrintGridlines As Object = False
        Public Property PrintComments As Object = -4142
        Public Property PrintQuality As Object = New Object() {600, 600}
        Public Property Draft As Object = False
        Public Property FirstPageNumber As Object = -4105
        Public Property Order As Object = 1
        Public Property BlackAndWhite As Object = False
        Public Property PrintErrors As Object = 0
        Public Property OddAndEvenPagesHeaderFooter As Object = False
        Public Property DifferentFirstPageHeaderFooter As Object = False
        Public Property ScaleWithDocHeaderFooter As Object = True
        Public Property AlignMarginsHeaderFooter As Object = True

        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub

        Private ReadOnly Property P As IXLPageSetup
            Get
                Return mSheet.WS.PageSetup
            End Get
        End Property

        ''' <summary>"$1:$2" (or "$A:$B") of the rows (columns) first to last; "" for none.</summary>
        Private Shared Function Titles(ByVal first As Integer, ByVal last As Integer, ByVal rows As Boolean) As String
            If first < 1 Then Return ""
            If rows Then Return "$" & first & ":$" & last
            Return "$" & Range.ColName(first) & ":$" & Range.ColName(last)
        End Function

        Public Property PrintTitleRows As Object
            Get
                Return Titles(P.FirstRowToRepeatAtTop, P.LastRowToRepeatAtTop, True)
            End Get
            Set(ByVal value As Object)
                ' An empty string leaves the existing title rows in place, whereas in Excel
                ' assigning an empty string removes them.
                If CStr(value) = "" Then Exit Property
                Dim r As Range = Range.Parse(mSheet, CStr(value))
                P.SetRowsToRepeatAtTop(r.Row, r.Row + r.Rows.Count - 1)
            End Set
        End Property

        Public Property PrintTitleColumns As Object
            Get
                Return Titles(P.FirstColumnToRepeatAtLeft, P.LastColumnToRepeatAtLeft, False)
            End Get
            Set(ByVal value As Object)
                ' As with title rows, an empty string keeps the current title columns instead of
                ' clearing them as Excel does.
                If CStr(value) = "" Then Exit Property
                Dim r As Range = Range.Parse(mSheet, CStr(value))
                P.SetColumnsToRepeatAtLeft(r.Column, r.Column + r.Columns.Count - 1)
            End Set
        End Property

        Public Property PrintArea As Object
            Get
                Return String.Join(",", P.PrintAreas.Select(Function(a) a.RangeAddress.ToStringFixed()))
            End Get
            Set(ByVal value As Object)
                P.PrintAreas.Clear()
                For Each a As String In CStr(value).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    P.PrintAreas.Add(a.Trim())
                Next
            End Set
        End Property

        Private Shared Sub SetText(ByVal item As IXLHFItem, ByVal value As Object)
            item.Clear()
            If CStr(value) <> "" Then item.AddText(CStr(value))
        End Sub

        Public Property LeftHeader As Object
            Get
                Return P.Header.Left.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Header.Left, value)
            End Set
        End Property

        Public Property CenterHeader As Object
            Get
                Return P.Header.Center.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Header.Center, value)
            End Set
        End Property

        Public Property RightHeader As Object
            Get
                Return P.Header.Right.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Header.Right, value)
            End Set
        End Property

        Public Property LeftFooter As Object
            Get
                Return P.Footer.Left.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Footer.Left, value)
            End Set
        End Property

        Public Property CenterFooter As Object
            Get
                Return P.Footer.Center.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Footer.Center, value)
            End Set
        End Property

        Public Property RightFooter As Object
            Get
                Return P.Footer.Right.GetText(XLHFOccurrence.OddPages)
            End Get
            Set(ByVal value As Object)
                SetText(P.Footer.Right, value)
            End Set
        End Property

        ''' <summary>In points; the sheet keeps inches.</summary>
        Public Property LeftMargin As Object
            Get
                Return P.Margins.Left * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Left = CDbl(value) / 72
            End Set
        End Property

        Public Property RightMargin As Object
            Get
                Return P.Margins.Right * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Right = CDbl(value) / 72
            End Set
        End Property

        Public Property TopMargin As Object
            Get
                Return P.Margins.Top * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Top = CDbl(value) / 72
            End Set
        End Property

        Public Property BottomMargin As Object
            Get
                Return P.Margins.Bottom * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Bottom = CDbl(value) / 72
            End Set
        End Property

        Public Property HeaderMargin As Object
            Get
                Return P.Margins.Header * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Header = CDbl(value) / 72
            End Set
        End Property

        Public Property FooterMargin As Object
            Get
                Return P.Margins.Footer * 72
            End Get
            Set(ByVal value As Object)
                P.Margins.Footer = CDbl(value) / 72
            End Set
        End Property

        Public Property CenterHorizontally As Object
            Get
                Return P.CenterHorizontally
            End Get
            Set(ByVal value As Object)
                P.CenterHorizontally = CBool(value)
            End Set
        End Property

        Public Property CenterVertically As Object
            Get
                Return P.CenterVertically
            End Get
            Set(ByVal value As Object)
                P.CenterVertically = CBool(value)
            End Set
        End Property

        ''' <summary>1 portrait, 2 landscape.</summary>
        Public Property Orientation As Object
            Get
                Return If(P.PageOrientation = XLPageOrientation.Landscape, 2, 1)
            End Get
            Set(ByVal value As Object)
                P.PageOrientation = If(CInt(value) = 2, XLPageOrientation.Landscape, XLPageOrientation.Portrait)
            End Set
        End Property

        ''' <summary>9 A4, 1 Letter, 8 A3, 11 A5.</summary>
        Public Property PaperSize As Object
            Get
                Return CInt(P.PaperSize)
            End Get
            Set(ByVal value As Object)
                P.PaperSize = CType(CInt(value), XLPaperSize)
            End Set
        End Property

        Private ReadOnly Property Fitted As Boolean
            Get
                Return P.PagesWide > 0 OrElse P.PagesTall > 0
            End Get
        End Property

        ''' <summary>A percentage, or False when the page is fitted by FitToPagesWide/Tall.</summary>
        Public Property Zoom As Object
            Get
                If Fitted Then Return False
                Return P.Scale
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Boolean Then P.FitToPages(CInt(FitToPagesWide), CInt(FitToPagesTall)) Else P.Scale = CInt(value)
            End Set
        End Property

        Private mWide As Object = 1, mTall As Object = 1

        Public Property FitToPagesWide As Object
            Get
                Return If(Fitted, P.PagesWide, mWide)
            End Get
            Set(ByVal value As Object)
                mWide = value
                If Fitted Then P.PagesWide = CInt(value)
            End Set
        End Property

        Public Property FitToPagesTall As Object
            Get
                Return If(Fitted, P.PagesTall, mTall)
            End Get
            Set(ByVal value As Object)
                mTall = value
                If Fitted Then P.PagesTall = CInt(value)
            End Set
        End Property

        Friend ReadOnly Property Scale As Double
            Get
                ' When the page is fitted the scale stays 1, so FitToPagesWide and FitToPagesTall
                ' never change the computed breaks or page count, unlike Excel, which shrinks the
                ' sheet to fit that many pages.
                If TypeOf Zoom Is Boolean OrElse Not IsNumeric(Zoom) Then Return 1
                Return CDbl(Zoom) / 100
            End Get
        End Property

        ''' <summary>Points of paper left for rows (or columns) on a page, after margins.</summary>
        Friend Function Room(ByVal rows As Boolean) As Double
            Dim w, h As Double
            ' Only Letter, A3 and A5 have their own sizes here; every other paper size, Legal
            ' included, is measured as A4, while Excel uses the selected paper's real size.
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
