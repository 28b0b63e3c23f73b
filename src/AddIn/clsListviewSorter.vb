''' <summary>Orders ListView items by the text of one column, as numbers when both are numbers.</summary>
Public Class clsListviewSorter
    Implements System.Collections.IComparer
    Private ReadOnly mColumn As Integer
    Private ReadOnly mOrder As SortOrder

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        mColumn = column
        mOrder = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' A SubItems index of 0 is the item's own text.
        Dim a As String = CType(x, ListViewItem).SubItems(mColumn).Text
        Dim b As String = CType(y, ListViewItem).SubItems(mColumn).Text
        Dim r As Integer
        ' Numbers compare by value, so "9" comes before "10", whereas as text "10" comes first. A
        ' number compared with text falls back to text order, and Descending negates the result.
        If IsNumeric(a) AndAlso IsNumeric(b) Then
            r = CDbl(a).CompareTo(CDbl(b))
        Else
            r = String.Compare(a, b, StringComparison.CurrentCulture)
        End If
        Return If(mOrder = SortOrder.Descending, -r, r)
    End Function
End Class
