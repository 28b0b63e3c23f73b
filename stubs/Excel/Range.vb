' Stand-in for Excel's Range: one or more rectangular areas of a worksheet, read and written through
' ClosedXML cells. Not Excel; see README.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Structure Rect
        Public R1, C1, R2, C2 As Integer
        Public Sub New(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
        End Sub
        ''' <summary>The rows and columns of a ClosedXML range address.</summary>
        Public Sub New(ByVal a As IXLRangeAddress)
            Me.New(a.FirstAddress.RowNumber, a.FirstAddress.ColumnNumber, a.LastAddress.RowNumber, a.LastAddress.ColumnNumber)
        End Sub
        Public ReadOnly Property CellCount As Long
            Get
                Return CLng(R2 - R1 + 1) * (C2 - C1 + 1)
            End Get
        End Property
    End Structure

    Partial Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Rects As List(Of Rect)
        ''' <summary>0: cells, 1: the rows of the range (Rows), 2: its columns (Columns).</summary>
        Friend ReadOnly Mode As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal mode As Integer = 0)
            Me.New(sheet, New List(Of Rect) From {New Rect(r1, c1, r2, c2)}, mode)
        End Sub

        Friend Sub New(ByVal sheet As Worksheet, ByVal a As IXLRangeAddress)
            Me.New(sheet, New List(Of Rect) From {New Rect(a)})
        End Sub

        Friend Sub New(ByVal sheet As Worksheet, ByVal rects As List(Of Rect), Optional ByVal mode As Integer = 0)
            If rects.Any(Function(a) a.R1 < 1 OrElse a.C1 < 1 OrElse a.R2 > Worksheet.MaxRow OrElse a.C2 > Worksheet.MaxCol) Then Throw Application.ExcelError("应用程序定义或对象定义错误")
            Me.Sheet = sheet
            Me.Rects = rects
            Me.Mode = mode
        End Sub

        Private ReadOnly Property A As Rect
            Get
                Return Rects(0)
            End Get
        End Property

        Friend Shared Function None(ByVal x As Object) As Boolean
            Return x Is Nothing OrElse TypeOf x Is System.Reflection.Missing
        End Function

        Friend Function Box() As Rect
            Return New Rect(Rects.Min(Function(r) r.R1), Rects.Min(Function(r) r.C1), Rects.Max(Function(r) r.R2), Rects.Max(Function(r) r.C2))
        End Function

#Region "Addresses"
        Friend Shared Function ColName(ByVal c As Integer) As String
            Dim s As String = ""
            Do While c > 0
                Dim m As Integer = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - m - 1) \ 26
            Loop
            Return s
        End Function

        Friend Shared Function ColNumber(ByVal s As String) As Integer
            Dim n As Integer
            For Each ch As Char In s.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Private Shared ReadOnly AreaPattern As New Regex("^\$?([A-Za-z]{1,3})?\$?(\d+)?(?::\$?([A-Za-z]{1,3})?\$?(\d+)?)?$")

        ''' <summary>Parses "A1", "$A$1:$C$3", "A:C", "1:3" and comma-separated lists of them.</summary>
        Friend Shared Function Parse(ByVal sheet As Worksheet, ByVal address As String) As Range
            Dim rects As New List(Of Rect)
            Dim mode As Integer = 0
            For Each part As String In address.Split(","c)
                Dim p As String = part.Trim()
                If p.Contains("!") Then p = p.Substring(p.LastIndexOf("!"c) + 1)
                Dim m As Match = AreaPattern.Match(p)
                ' Only cell, row and column references parse here, so a defined workbook name
                ' throws in this stub, unlike Excel's Range, which resolves it.
                If p = "" OrElse Not m.Success Then Throw Application.ExcelError("方法'Range'作用于对象'_Global'时失败")
                Dim c1 As String = m.Groups(1).Value, r1 As String = m.Groups(2).Value
                Dim c2 As String = If(m.Groups(3).Success, m.Groups(3).Value, c1)
                Dim r2 As String = If(m.Groups(4).Success, m.Groups(4).Value, r1)
                If Not m.Groups(3).Success AndAlso Not m.Groups(4).Success AndAlso (c1 = "" OrElse r1 = "") Then
                    Throw Application.ExcelError("方法'Range'作用于对象'_Global'时失败")
                End If
                If r1 = "" Then
                    rects.Add(New Rect(1, ColNumber(c1), Worksheet.MaxRow, ColNumber(c2)))
                    mode = 2
                ElseIf c1 = "" Then
                    rects.Add(New Rect(CInt(r1), 1, CInt(r2), Worksheet.MaxCol))
                    mode = 1
                Else
                    Dim a As New Rect(CInt(r1), ColNumber(c1), CInt(r2), ColNumber(c2))
                    rects.Add(New Rect(Math.Min(a.R1, a.R2), Math.Min(a.C1, a.C2), Math.Max(a.R1, a.R2), Math.Max(a.C1, a.C2)))
                    mode = 0
                End If
            Next
            Return New Range(sheet, rects, If(rects.Count = 1, mode, 0))
        End Function

        Private Shared Function AreaAddress(ByVal a As Rect, ByVal rowAbs As Boolean, ByVal colAbs As Boolean) As String
            Dim dr As String = If(rowAbs, "$", ""), dc As String = If(colAbs, "$", "")
            If a.R1 = 1 AndAlso a.R2 = Worksheet.MaxRow Then Return dc & ColName(a.C1) & ":" & dc & ColName(a.C2)
            If a.C1 = 1 AndAlso a.C2 = Worksheet.MaxCol Then Return dr & a.R1 & ":" & dr & a.R2
            Dim first As String = dc & ColName(a.C1) & dr & a.R1
            If a.R1 = a.R2 AndAlso a.C1 = a.C2 Then Return first
            Return first & ":" & dc & ColName(a.C2) & dr & a.R2
        End Function

        Public ReadOnly Property Address(Optional ByVal RowAbsolute As Object = Nothing, Optional ByVal ColumnAbsolute As Object = Nothing, Optional ByVal ReferenceStyle As Object = Nothing, Optional ByVal External As Object = Nothing, Optional ByVal RelativeTo As Object = Nothing) As String
            Get
                ' RowAbsolute and ColumnAbsolute are honoured, but ReferenceStyle and RelativeTo
                ' are ignored, so the text is always in A1 style; Excel gives R1C1 text when
                ' ReferenceStyle is xlR1C1.
                Dim ra As Boolean = None(RowAbsolute) OrElse CBool(RowAbsolute)
                Dim ca As Boolean = None(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
                Dim s As String = String.Join(",", Rects.Select(Function(x) AreaAddress(x, ra, ca)))
                If Not None(External) AndAlso CBool(External) Then s = "[" & Sheet.Book.Name & "]" & Sheet.Name & "!" & s
                Return s
            End Get
        End Property
#End Region

#Region "Shape of the range"
        Public ReadOnly Property Parent As Worksheet
            Get
                Return Sheet
            End Get
        End Property
        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return Sheet.Book.App
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return A.R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return A.C1
            End Get
        End Property

        Public ReadOnly Property Count As Long
            Get
                Select Case Mode
                    Case 1 : Return Rects.Sum(Function(x) x.R2 - x.R1 + 1)
                    Case 2 : Return Rects.Sum(Function(x) x.C2 - x.C1 + 1)
                    Case Else : Return Rects.Sum(Function(x) x.CellCount)
                End Select
            End Get
        End Property
        Public ReadOnly Property CountLarge As Long
            Get
                Return Count
            End Get
        End Property

        Private Shared Function Index(ByVal x As Object) As Integer
            Return CInt(Math.Floor(CDbl(x)))
        End Function

        ''' <summary>(r, c) relative to the top-left cell; (i) walks the cells row by row, or the rows/columns
        ''' of Rows/Columns. Indexes outside the range are allowed: (0) of a cell is the cell above it.</summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim a As Rect = Me.A
                If None(ColumnIndex) Then
                    If Mode = 2 AndAlso TypeOf RowIndex Is String AndAlso Not CStr(RowIndex).Contains(":") Then Return Parse(Sheet, CStr(RowIndex) & ":" & CStr(RowIndex))
                    If TypeOf RowIndex Is String AndAlso Not IsNumeric(RowIndex) Then Return Parse(Sheet, CStr(RowIndex))
                    Dim i As Integer = Index(RowIndex) - 1
                    Select Case Mode
                        Case 1 : Return New Range(Sheet, a.R1 + i, a.C1, a.R1 + i, a.C2)
                        Case 2 : Return New Range(Sheet, a.R1, a.C1 + i, a.R2, a.C1 + i)
                    End Select
                    Dim w As Integer = a.C2 - a.C1 + 1
                    Dim r As Integer = CInt(Math.Floor(i / w))
                    Return New Range(Sheet, a.R1 + r, a.C1 + i - r * w, a.R1 + r, a.C1 + i - r * w)
                End If
                Dim col As Integer = If(TypeOf ColumnIndex Is String AndAlso Not IsNumeric(ColumnIndex), ColNumber(CStr(ColumnIndex)), Index(ColumnIndex))
                Return New Range(Sheet, a.R1 + Index(RowIndex) - 1, a.C1 + col - 1, a.R1 + Index(RowIndex) - 1, a.C1 + col - 1)
            End Get
            Set(ByVal value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public Property Cells(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim all As New Range(Sheet, Rects)
                If None(RowIndex) Then Return all
                Return all.Item(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                CType(Cells(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Rows(Optional ByVal RowIndex As Object = Nothing) As Object
            Get
                If TypeOf RowIndex Is String AndAlso CStr(RowIndex).Contains(":") Then Return Parse(Sheet, CStr(RowIndex))
                Dim r As New Range(Sheet, Rects, 1)
                If None(RowIndex) Then Return r
                Return r.Item(RowIndex)
            End Get
        End Property

        Public ReadOnly Property Columns(Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                If TypeOf ColumnIndex Is String Then
                    Dim s As String = CStr(ColumnIndex)
                    Return Parse(Sheet, If(s.Contains(":"), s, s & ":" & s))
                End If
                Dim r As New Range(Sheet, Rects, 2)
                If None(ColumnIndex) Then Return r
                Return r.Item(ColumnIndex)
            End Get
        End Property

        Public Property Resize(Optional ByVal RowSize As Object = Nothing, Optional ByVal ColumnSize As Object = Nothing) As Object
            Get
                Dim a As Rect = Me.A
                Dim rs As Integer = If(None(RowSize), a.R2 - a.R1 + 1, CInt(RowSize))
                Dim cs As Integer = If(None(ColumnSize), a.C2 - a.C1 + 1, CInt(ColumnSize))
                Return New Range(Sheet, a.R1, a.C1, a.R1 + rs - 1, a.C1 + cs - 1)
            End Get
            Set(ByVal value As Object)
                CType(Resize(RowSize, ColumnSize), Range).Value = value
            End Set
        End Property

        Public Property Offset(Optional ByVal RowOffset As Object = Nothing, Optional ByVal ColumnOffset As Object = Nothing) As Object
            Get
                Dim dr As Integer = If(None(RowOffset), 0, CInt(RowOffset)), dc As Integer = If(None(ColumnOffset), 0, CInt(ColumnOffset))
                Return New Range(Sheet, Rects.Select(Function(x) New Rect(x.R1 + dr, x.C1 + dc, x.R2 + dr, x.C2 + dc)).ToList(), Mode)
            End Get
            Set(ByVal value As Object)
                CType(Offset(RowOffset, ColumnOffset), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property EntireRow As Object
            Get
                Return New Range(Sheet, Rects.Select(Function(x) New Rect(x.R1, 1, x.R2, Worksheet.MaxCol)).ToList(), 1)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Object
            Get
                Return New Range(Sheet, Rects.Select(Function(x) New Rect(1, x.C1, Worksheet.MaxRow, x.C2)).ToList(), 2)
            End Get
        End Property

        Public ReadOnly Property Areas As Areas
            Get
                Return New Areas(Rects.Select(Function(x) New Range(Sheet, x.R1, x.C1, x.R2, x.C2)).ToList())
            End Get
        End Property

        Private Function LastUsed(ByVal byRow As Boolean) As Integer
            Dim u As IXLRange = Sheet.WS.RangeUsed()
            If u Is Nothing Then Return 0
            Return If(byRow, u.RangeAddress.LastAddress.RowNumber, u.RangeAddress.LastAddress.ColumnNumber)
        End Function

        ''' <summary>Ctrl+arrow from the top-left cell: xlUp -4162 (3), xlDown -4121 (4), xlToLeft -4159 (1), xlToRight -4161 (2).</summary>
        Public ReadOnly Property [End](ByVal Direction As Object) As Object
            Get
                Dim dr, dc As Integer
                Select Case CInt(Direction)
                    Case -4162, 3 : dr = -1
                    Case -4121, 4 : dr = 1
                    Case -4159, 1 : dc = -1
                    Case Else : dc = 1
                End Select
                Dim r As Integer = A.R1, c As Integer = A.C1
                Dim lim As Integer = LastUsed(dr <> 0)
                Dim full As Func(Of Integer, Integer, Boolean) = Function(rr, cc) rr >= 1 AndAlso cc >= 1 AndAlso rr <= Worksheet.MaxRow AndAlso cc <= Worksheet.MaxCol AndAlso Not Sheet.WS.Cell(rr, cc).IsEmpty()
                If full(r, c) AndAlso full(r + dr, c + dc) Then
                    Do While full(r + dr, c + dc)
                        r += dr : c += dc
                    Loop
                Else
                    Do
                        Dim pos As Integer = If(dr <> 0, r, c) + If(dr <> 0, dr, dc)
                        If pos < 1 Then Exit Do
                        If pos > lim Then
                            ' Past the last used row or column: down or right runs to the sheet's edge, up or
                            ' left jumps back to the last used one.
                            If dr > 0 Then r = Worksheet.MaxRow
                            If dc > 0 Then c = Worksheet.MaxCol
                            If dr > 0 OrElse dc > 0 Then Exit Do
                            If lim < 1 Then
                                If dr < 0 Then r = 1 Else c = 1
                                Exit Do
                            End If
                            If dr < 0 Then r = lim + 1 Else c = lim + 1
                            Continue Do
                        End If
                        r += dr : c += dc
                        If full(r, c) Then Exit Do
                    Loop
                End If
                Return New Range(Sheet, r, c, r, c)
            End Get
        End Property

        Friend Function IntersectWith(ByVal other As Range) As Range
            If other Is Nothing OrElse other.Sheet IsNot Sheet Then Return Nothing
            Dim res As New List(Of Rect)
            For Each x As Rect In Rects
                For Each y As Rect In other.Rects
                    Dim r As New Rect(Math.Max(x.R1, y.R1), Math.Max(x.C1, y.C1), Math.Min(x.R2, y.R2), Math.Min(x.C2, y.C2))
                    If r.R1 <= r.R2 AndAlso r.C1 <= r.C2 Then res.Add(r)
                Next
            Next
            If res.Count = 0 Then Return Nothing
            Return New Range(Sheet, res)
        End Function

        Friend Function UnionWith(ByVal other As Range) As Range
            If other.Sheet IsNot Sheet Then Throw Application.ExcelError("方法'Union'作用于对象'_Application'时失败")
            Dim res As New List(Of Rect)(Rects)
            For Each y As Rect In other.Rects
                If Not res.Contains(y) Then res.Add(y)
            Next
            Return New Range(Sheet, res)
        End Function
#End Region

#Region "Values"
        Friend Function Cell(ByVal r As Integer, ByVal c As Integer) As IXLCell
            Return Sheet.WS.Cell(r, c)
        End Function

        ''' <summary>A cell's value as Excel gives it: Nothing when empty, Double, Boolean, Date or String.</summary>
        Friend Shared Function ReadCell(ByVal c As IXLCell) As Object
            Dim v As Object
            Try
                v = c.Value
            Catch
                v = c.CachedValue
            End Try
            If TypeOf v Is String AndAlso CStr(v) = "" Then Return Nothing
            If TypeOf v Is TimeSpan Then Return CType(v, TimeSpan).TotalDays
            ' =HYPERLINK(link, name) shows the name (kept as the tooltip), else the link.
            If TypeOf v Is XLHyperlink Then Return If(CType(v, XLHyperlink).Tooltip <> "", CType(v, XLHyperlink).Tooltip, c.Worksheet.Evaluate(Regex.Replace(c.FormulaA1, "HYPERLINK\(", "IF(TRUE,", RegexOptions.IgnoreCase)))
            If TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Return v
        End Function

        Private Shared ReadOnly DatePattern As New Regex("^\d{4}[-/]\d{1,2}[-/]\d{1,2}$")

        ''' <summary>Writes as typing into Excel does: ' keeps text, = makes a formula, numeric or dated text becomes a number or date.</summary>
        Friend Shared Sub WriteCell(ByVal c As IXLCell, ByVal v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                c.Clear(XLClearOptions.Contents)
            ElseIf TypeOf v Is String Then
                Dim s As String = CStr(v)
                Dim d As Double, dt As Date
                If s = "" Then
                    c.Clear(XLClearOptions.Contents)
                ElseIf s.StartsWith("'") Then
                    c.SetValue(s.Substring(1))
                    c.DataType = XLDataType.Text
                    c.Style.IncludeQuotePrefix = True
                ElseIf s.StartsWith("=") AndAlso s.Length > 1 Then
                    c.FormulaA1 = s.Substring(1)
                ElseIf Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, d) AndAlso s.Trim() = s Then
                    c.SetValue(d)
                ElseIf DatePattern.IsMatch(s) AndAlso Date.TryParse(s.Replace("/", "-"), CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                    c.SetValue(dt)
                Else
                    c.SetValue(s)
                    c.DataType = XLDataType.Text
                End If
            ElseIf TypeOf v Is Boolean Then
                c.SetValue(CBool(v))
            ElseIf TypeOf v Is Date Then
                c.SetValue(CDate(v))
            ElseIf IsNumeric(v) AndAlso Not TypeOf v Is Char Then
                c.SetValue(CDbl(v))
            Else
                WriteCell(c, CStr(v))
            End If
        End Sub

        Private Shared Function NewArray(ByVal rows As Integer, ByVal cols As Integer) As Object(,)
            Return CType(Array.CreateInstance(GetType(Object), {rows, cols}, {1, 1}), Object(,))
        End Function

        Private Function Grid(ByVal read As Func(Of IXLCell, Object)) As Object
            Dim a As Rect = Me.A
            If Rects.Count = 1 AndAlso a.CellCount = 1 Then Return read(Cell(a.R1, a.C1))
            Dim arr As Object(,) = NewArray(a.R2 - a.R1 + 1, a.C2 - a.C1 + 1)
            For r As Integer = a.R1 To a.R2
                For c As Integer = a.C1 To a.C2
                    arr(r - a.R1 + 1, c - a.C1 + 1) = read(Cell(r, c))
                Next
            Next
            Return arr
        End Function

        ''' <summary>Writes a scalar into every cell, a 1-D array into every row, a 2-D array (any lower bounds) from
        ''' its top-left; cells past the array's size get #N/A as in Excel.</summary>
        Private Sub Fill(ByVal value As Object, ByVal write As Action(Of IXLCell, Object))
            For Each a As Rect In Rects
                For r As Integer = a.R1 To a.R2
                    For c As Integer = a.C1 To a.C2
                        Dim v As Object = value
                        If TypeOf value Is Array Then
                            Dim arr As Array = value
                            If arr.Rank = 1 Then
                                Dim i As Integer = arr.GetLowerBound(0) + c - a.C1
                                ' A cell past the array's size gets the string "#N/A". WriteCell
                                ' stores that as text, whereas Excel puts the #N/A error value in
                                ' the cell.
                                v = If(i <= arr.GetUpperBound(0), arr.GetValue(i), "#N/A")
                            Else
                                Dim i As Integer = arr.GetLowerBound(0) + r - a.R1, j As Integer = arr.GetLowerBound(1) + c - a.C1
                                v = If(i <= arr.GetUpperBound(0) AndAlso j <= arr.GetUpperBound(1), arr.GetValue(i, j), "#N/A")
                            End If
                        End If
                        write(Cell(r, c), v)
                    Next
                Next
            Next
            Sheet.Book.Saved = False
            Application.Stamp += 1
        End Sub

        Public Property Value(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim v As Object = Grid(AddressOf ReadCell)
                If None(RowIndex) Then Return v
                If None(ColumnIndex) Then Return CType(v, Array).GetValue(CInt(RowIndex), 1)
                Return CType(v, Object(,))(CInt(RowIndex), CInt(ColumnIndex))
            End Get
            Set(ByVal value As Object)
                Fill(value, AddressOf WriteCell)
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return Grid(Function(c)
                                Dim v As Object = ReadCell(c)
                                Return If(TypeOf v Is Date, CDate(v).ToOADate(), v)
                            End Function)
            End Get
            Set(ByVal value As Object)
                Me.Value = value
            End Set
        End Property

        ''' <summary>The first cell's displayed text.</summary>
        Public ReadOnly Property Text As Object
            Get
                ' Only the first cell is read. For a range whose cells show different text, Excel
                ' gives Null, while this stub still gives the first cell's text.
                Dim c As IXLCell = Cell(A.R1, A.C1)
                Dim v As Object = ReadCell(c)
                If v Is Nothing Then Return ""
                If TypeOf v Is String OrElse TypeOf v Is Boolean Then Return If(TypeOf v Is Boolean, CStr(v).ToUpperInvariant(), CStr(v))
                Return NumberFormats.Format(v, NumberFormats.Code(c))
            End Get
        End Property

        Public ReadOnly Property HasFormula As Object
            Get
                ' Only the first cell is checked. Excel gives True when every cell has a formula,
                ' False when none does and Null when they are mixed.
                Return Cell(A.R1, A.C1).HasFormula
            End Get
        End Property

        Public Property Formula As Object
            Get
                Return Grid(Function(c) If(c.HasFormula, "=" & c.FormulaA1, If(ReadCell(c) Is Nothing, "", CStr(ReadCell(c)))))
            End Get
            Set(ByVal value As Object)
                Fill(value, AddressOf WriteCell)
            End Set
        End Property

        Public Property FormulaLocal As Object
            Get
                ' The formula is returned and stored unchanged, with no translation of function
                ' names or list separators into the user's language as Excel does.
                Return Formula
            End Get
            Set(ByVal value As Object)
                Formula = value
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                ' The first cell's code is returned even when the cells differ; Excel gives Null
                ' in that case.
                Return NumberFormats.Code(Cell(A.R1, A.C1))
            End Get
            Set(ByVal value As Object)
                Fill(value, Sub(c, v) c.Style.NumberFormat.Format = If(CStr(v) = "G/通用格式", "General", CStr(v)))
            End Set
        End Property

        ''' <summary>As NumberFormat, with General spelt the Chinese way ("G/通用格式").</summary>
        Public Property NumberFormatLocal As Object
            Get
                ' The general format is always given in Chinese here, whatever the locale, whereas
                ' Excel uses the user's language.
                Dim f As String = NumberFormat
                Return If(f = "General", "G/通用格式", f)
            End Get
            Set(ByVal value As Object)
                NumberFormat = value
            End Set
        End Property

        ''' <summary>Only the used cells hold anything to clear, so whole rows, columns or sheets stay quick.</summary>
        Public Sub ClearContents()
            Dim used As Range = IntersectWith(Sheet.UsedRange)
            If used IsNot Nothing Then used.Fill(Nothing, AddressOf WriteCell)
        End Sub

        Public Sub Clear()
            Dim used As Range = IntersectWith(Sheet.UsedRange)
            If used IsNot Nothing Then used.Fill(Nothing, Sub(c, v) c.Clear())
            For Each a As Rect In Rects
                For Each m As IXLRange In Sheet.WS.MergedRanges.ToList()
                    If New Range(Sheet, a.R1, a.C1, a.R2, a.C2).IntersectWith(New Range(Sheet, m.RangeAddress)) IsNot Nothing Then m.Unmerge()
                Next
            Next
        End Sub
#End Region

#Region "Selection and clipboard"
        Public Sub [Select]()
            Sheet.Activate()
            Sheet.SetSelection(Me, New Range(Sheet, A.R1, A.C1, A.R1, A.C1))
        End Sub

        Public Sub Activate()
            Dim sel As Range = Sheet.Selected
            If Count = 1 AndAlso sel.IntersectWith(Me) IsNot Nothing AndAlso Sheet.Book.ActiveSht Is Sheet Then
                Sheet.SetSelection(sel, Me)
            Else
                [Select]()
            End If
        End Sub

        ''' <summary>Without a destination: the cells' text on the clipboard, tab- and line-separated. With one:
        ''' values, formulas and formats pasted from the destination's top-left cell.</summary>
        Public Sub Copy(Optional ByVal Destination As Object = Nothing)
            If None(Destination) Then
                Dim lines As New Text.StringBuilder
                For Each a As Rect In Rects
                    For r As Integer = a.R1 To a.R2
                        Dim cells As New List(Of String)
                        For c As Integer = a.C1 To a.C2
                            cells.Add(New Range(Sheet, r, c, r, c).Text)
                        Next
                        lines.Append(String.Join(vbTab, cells)).Append(vbCrLf)
                    Next
                Next
                Dim data As New DataObject()
                data.SetText(lines.ToString())
                data.SetImage(Picture())
                Clipboard.SetDataObject(data, True)
                CopySource = Me
                Application.CutCopyMode = 1
                Exit Sub
            End If
            Dim dest As Range = Destination
            Dim rowAt As Integer = dest.Row
            For Each a As Rect In Rects
                Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).CopyTo(dest.Sheet.WS.Cell(rowAt, dest.Column))
                rowAt += a.R2 - a.R1 + 1
            Next
            dest.Sheet.Book.Saved = False
            Application.Stamp += 1
        End Sub
#End Region

        ''' <summary>The first area drawn as the sheet shows it: fills, grid lines and text, at 96 dpi.</summary>
        Friend Function Picture() As Bitmap
            Dim a As Rect = Me.A
            Dim r2 As Integer = Math.Min(a.R2, a.R1 + 500), c2 As Integer = Math.Min(a.C2, a.C1 + 100)
            Dim xs As New List(Of Integer) From {0}, ys As New List(Of Integer) From {0}
            For c As Integer = a.C1 To c2
                xs.Add(xs.Last() + CInt(ColumnPoints(Sheet.WS, c) / 0.75))
            Next
            For r As Integer = a.R1 To r2
                ys.Add(ys.Last() + CInt(RowPoints(Sheet.WS, r) / 0.75))
            Next
            Dim bmp As New Bitmap(Math.Max(1, xs.Last() + 1), Math.Max(1, ys.Last() + 1))
            Using g As Graphics = Graphics.FromImage(bmp), f As New System.Drawing.Font("WenQuanYi Micro Hei", 9)
                g.Clear(System.Drawing.Color.White)
                For r As Integer = a.R1 To r2
                    For c As Integer = a.C1 To c2
                        Dim box As New System.Drawing.Rectangle(xs(c - a.C1), ys(r - a.R1), xs(c - a.C1 + 1) - xs(c - a.C1), ys(r - a.R1 + 1) - ys(r - a.R1))
                        Dim cell As New Range(Sheet, r, c, r, c)
                        If CInt(cell.Interior.ColorIndex) <> -4142 Then
                            Using b As New SolidBrush(ColorTranslator.FromOle(CInt(cell.Interior.Color)))
                                g.FillRectangle(b, box)
                            End Using
                        End If
                        g.DrawRectangle(Pens.LightGray, box)
                        g.DrawString(CStr(cell.Text), f, Brushes.Black, box.X + 2, box.Y + 2)
                    Next
                Next
            End Using
            Return bmp
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Walk().GetEnumerator()
        End Function

        Private Iterator Function Walk() As IEnumerable(Of Range)
            For Each a As Rect In Rects
                Select Case Mode
                    Case 1
                        For r As Integer = a.R1 To a.R2
                            Yield New Range(Sheet, r, a.C1, r, a.C2)
                        Next
                    Case 2
                        For c As Integer = a.C1 To a.C2
                            Yield New Range(Sheet, a.R1, c, a.R2, c)
                        Next
                    Case Else
                        For r As Integer = a.R1 To a.R2
                            For c As Integer = a.C1 To a.C2
                                Yield New Range(Sheet, r, c, r, c)
                            Next
                        Next
                End Select
            Next
        End Function
    End Class

    Public Class Areas
        Implements IEnumerable
        Private ReadOnly mList As List(Of Range)
        Friend Sub New(ByVal list As List(Of Range))
            mList = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Range
            Get
                Return mList(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

End Namespace
