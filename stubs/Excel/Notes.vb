' Stand-in for Excel's comments, hyperlinks, data validation and conditional formats, kept by ClosedXML.
' Not Excel; see README.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Range
        ''' <summary>The first cell's comment, or Nothing.</summary>
        Public ReadOnly Property Comment As Object
            Get
                Dim c As IXLCell = Cell(A.R1, A.C1)
                If Not c.HasComment Then Return Nothing
                Return CommentOps.NewComment(Me.Item(1))
            End Get
        End Property

        Public Function AddComment(Optional ByVal Text As Object = Nothing) As Object
            Dim c As IXLCell = Cell(A.R1, A.C1)
            If c.HasComment Then Throw Application.ExcelError("应用程序定义或对象定义错误")
            Dim created As IXLComment = c.Comment
            If Not None(Text) Then CommentOps.Text(Me.Item(1), Text, Nothing, Nothing)
            Changed()
            Return CommentOps.NewComment(Me.Item(1))
        End Function

        Public Function ClearComments() As Object
            For Each a As Rect In Rects
                Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).Clear(XLClearOptions.Comments)
            Next
            Changed()
            Return True
        End Function

        Public ReadOnly Property Hyperlinks(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim h As New Hyperlinks(Sheet, Me)
                If None(Index) Then Return h
                Return h.Item(Index)
            End Get
        End Property

        Public ReadOnly Property Validation As Validation
            Get
                Return New Validation(Me)
            End Get
        End Property

        Public ReadOnly Property FormatConditions(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim f As New FormatConditions(Me)
                If None(Index) Then Return f
                Return f.Item(Index)
            End Get
        End Property
    End Class

    Partial Public Class Worksheet
        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(Me, Nothing)
            End Get
        End Property
    End Class

    Public Class Hyperlinks
        Implements IEnumerable
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRange As Range

        Friend Sub New(ByVal sheet As Worksheet, ByVal r As Range)
            mSheet = sheet
            mRange = r
        End Sub

        Private Function Cells() As List(Of IXLCell)
            Dim all = mSheet.WS.CellsUsed(XLCellsUsedOptions.All, Function(c) c.HasHyperlink).ToList()
            If mRange Is Nothing Then Return all
            Return all.Where(Function(c) mRange.IntersectWith(New Range(mSheet, c.Address.RowNumber, c.Address.ColumnNumber, c.Address.RowNumber, c.Address.ColumnNumber)) IsNot Nothing).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Cells().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Hyperlink
            Get
                Return New Hyperlink(Cells()(CInt(Index) - 1))
            End Get
        End Property

        ''' <summary>Links Anchor to Address (a file, folder or web address) and shows TextToDisplay, or the address.</summary>
        Public Function Add(ByVal Anchor As Object, ByVal Address As String, Optional ByVal SubAddress As Object = Nothing, Optional ByVal ScreenTip As Object = Nothing, Optional ByVal TextToDisplay As Object = Nothing) As Hyperlink
            ' SubAddress is ignored here, so a link cannot point to a place inside the workbook;
            ' Excel uses it for such a location.
            Dim target As Range = Anchor
            Dim c As IXLCell = target.Cell(target.Row, target.Column)
            Dim link As New XLHyperlink(New Uri(Address, UriKind.RelativeOrAbsolute))
            If Not Range.None(ScreenTip) Then link.Tooltip = CStr(ScreenTip)
            c.Hyperlink = link
            If Not Range.None(TextToDisplay) Then
                Range.WriteCell(c, CStr(TextToDisplay))
            ElseIf c.IsEmpty() Then
                Range.WriteCell(c, Address)
            End If
            c.Style.Font.FontColor = XLColor.Blue
            c.Style.Font.Underline = XLFontUnderlineValues.Single
            Application.Stamp += 1
            Return New Hyperlink(c)
        End Function

        Public Sub Delete()
            For Each c As IXLCell In Cells()
                c.Hyperlink.Delete()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Cells().Select(Function(c) New Hyperlink(c)).GetEnumerator()
        End Function
    End Class

    Public Class Hyperlink
        Private ReadOnly mCell As IXLCell
        Friend Sub New(ByVal c As IXLCell)
            mCell = c
        End Sub

        Public ReadOnly Property Address As String
            Get
                Dim h As XLHyperlink = mCell.Hyperlink
                If h.IsExternal Then Return h.ExternalAddress.OriginalString
                Return ""
            End Get
        End Property

        Public ReadOnly Property SubAddress As String
            Get
                Return If(mCell.Hyperlink.InternalAddress, "")
            End Get
        End Property

        Public ReadOnly Property TextToDisplay As String
            Get
                Return mCell.GetFormattedString()
            End Get
        End Property

        Public Sub Delete()
            mCell.Hyperlink.Delete()
        End Sub
    End Class

    ''' <summary>The range's data validation: Add(Type 3 list / 7 custom formula, ...) and Delete.</summary>
    Public Class Validation
        Private ReadOnly mRange As Range
        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        Private Iterator Function Rules() As IEnumerable(Of IXLDataValidation)
            For Each a As Rect In mRange.Rects
                Yield mRange.Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).SetDataValidation()
            Next
        End Function

        Public Sub Add(ByVal Type As Object, Optional ByVal AlertStyle As Object = Nothing, Optional ByVal [Operator] As Object = Nothing, Optional ByVal Formula1 As Object = Nothing, Optional ByVal Formula2 As Object = Nothing)
            For Each v As IXLDataValidation In Rules()
                Dim f As String = If(Range.None(Formula1), "", CStr(Formula1))
                ' Operator and Formula2 are ignored in this stub, and every type other than 3
                ' becomes a custom formula; Excel gives the other types, such as whole numbers or
                ' dates, their own checks between Formula1 and Formula2.
                Select Case CInt(Type)
                    Case 3 : v.List(If(f.StartsWith("="), f.Substring(1), """" & f & """"), True)
                    Case 7 : v.Custom(f.TrimStart("="c))
                    Case Else : v.Custom(f.TrimStart("="c))
                End Select
                v.ErrorStyle = If(Not Range.None(AlertStyle) AndAlso CInt(AlertStyle) = 2, XLErrorStyle.Warning, If(Not Range.None(AlertStyle) AndAlso CInt(AlertStyle) = 3, XLErrorStyle.Information, XLErrorStyle.Stop))
                v.ShowErrorMessage = True
            Next
            Application.Stamp += 1
        End Sub

        Public Sub Delete()
            For Each a As Rect In mRange.Rects
                Dim target As New Range(mRange.Sheet, a.R1, a.C1, a.R2, a.C2)
                For Each dv As IXLDataValidation In mRange.Sheet.WS.DataValidations.ToList()
                    ' Each rule that overlaps the range is deleted whole, including the cells it
                    ' covers outside the range; Excel clears validation only from the cells of the
                    ' range itself.
                    If dv.Ranges.Any(Function(x) target.IntersectWith(New Range(mRange.Sheet, x.RangeAddress)) IsNot Nothing) Then
                        mRange.Sheet.WS.DataValidations.Delete(Function(x) x Is dv)
                    End If
                Next
            Next
            Application.Stamp += 1
        End Sub

        Private Function First() As IXLDataValidation
            Return Rules().First()
        End Function

        Public Property ErrorTitle As String
            Get
                Return First().ErrorTitle
            End Get
            Set(ByVal value As String)
                For Each v In Rules()
                    v.ErrorTitle = value
                Next
            End Set
        End Property

        Public Property ErrorMessage As String
            Get
                Return First().ErrorMessage
            End Get
            Set(ByVal value As String)
                For Each v In Rules()
                    v.ErrorMessage = value
                Next
            End Set
        End Property

        Public ReadOnly Property Formula1 As String
            Get
                Return "=" & First().Value
            End Get
        End Property
    End Class

    ''' <summary>The conditional formats on the range: Add(Type 2 expression, Formula1), AddUniqueValues and Delete.</summary>
    Public Class FormatConditions
        Private ReadOnly mRange As Range
        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        Friend Function Formats() As List(Of IXLConditionalFormat)
            Return mRange.Sheet.WS.ConditionalFormats.Where(Function(cf) cf.Ranges.Any(Function(x) mRange.IntersectWith(New Range(mRange.Sheet, x.RangeAddress)) IsNot Nothing)).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Formats().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As FormatCondition
            Get
                Return New FormatCondition(Formats()(CInt(Index) - 1))
            End Get
        End Property

        Private Function NewFormat() As IXLConditionalFormat
            Dim a As Rect = mRange.Rects(0)
            Return mRange.Sheet.WS.Range(a.R1, a.C1, a.R2, a.C2).AddConditionalFormat()
        End Function

        Public Function Add(ByVal Type As Object, Optional ByVal [Operator] As Object = Nothing, Optional ByVal Formula1 As Object = Nothing, Optional ByVal Formula2 As Object = Nothing) As FormatCondition
            ' Type, Operator and Formula2 are ignored here, so every call adds a formula-is-true
            ' rule, and only on the range's first area; Excel instead honours the type, for
            ' example comparing cell values with the operator, and covers every area.
            Dim cf As IXLConditionalFormat = NewFormat()
            cf.WhenIsTrue(CStr(Formula1).TrimStart("="c))
            Application.Stamp += 1
            Return New FormatCondition(cf)
        End Function

        Public Function AddUniqueValues() As FormatCondition
            Dim cf As IXLConditionalFormat = NewFormat()
            cf.WhenIsUnique()
            Application.Stamp += 1
            Return New FormatCondition(cf)
        End Function

        Public Sub Delete()
            For Each cf As IXLConditionalFormat In Formats()
                mRange.Sheet.WS.ConditionalFormats.Remove(Function(x) x Is cf)
            Next
            Application.Stamp += 1
        End Sub
    End Class

    Public Class FormatCondition
        Friend ReadOnly XL As IXLConditionalFormat

        Friend Sub New(ByVal cf As IXLConditionalFormat)
            XL = cf
        End Sub

        Public ReadOnly Property Interior As ConditionInterior
            Get
                Return New ConditionInterior(XL)
            End Get
        End Property

        ''' <summary>1 highlights duplicates, 0 unique values.</summary>
        Public Property DupeUnique As Object
            Get
                Return If(XL.ConditionalFormatType = XLConditionalFormatType.IsDuplicate, 1, 0)
            End Get
            Set(ByVal value As Object)
                If CInt(value) = 1 Then XL.WhenIsDuplicate() Else XL.WhenIsUnique()
            End Set
        End Property

        Public Property StopIfTrue As Boolean
            Get
                Return XL.StopIfTrue
            End Get
            Set(ByVal value As Boolean)
                XL.SetStopIfTrue(value)
            End Set
        End Property

        Public Sub SetFirstPriority()
            ' This only marks the workbook as changed and does not reorder anything, unlike Excel,
            ' where SetFirstPriority moves the condition to priority 1 so it is evaluated before
            ' the others.
            Application.Stamp += 1
        End Sub
    End Class

    Public Class ConditionInterior
        Private ReadOnly mCf As IXLConditionalFormat
        Friend Sub New(ByVal cf As IXLConditionalFormat)
            mCf = cf
        End Sub
        Public Property Color As Object
            Get
                Return Colors.FromXL(mCf.Style.Fill.BackgroundColor, &HFFFFFF)
            End Get
            Set(ByVal value As Object)
                mCf.Style.Fill.SetPatternType(XLFillPatternValues.Solid).Fill.SetBackgroundColor(Colors.ToXL(value))
                Application.Stamp += 1
            End Set
        End Property
    End Class

End Namespace
