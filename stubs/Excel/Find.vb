' Stand-in for Excel's Range.Find / FindNext / Replace. Not Excel; see README.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Range
        Private Shared mLastWhat As String = "", mLastAt As Integer = 2, mLastOrder As Integer = 1, mLastCase As Boolean

        ''' <summary>Excel's pattern: * and ? are wildcards, ~ escapes them.</summary>
        Friend Shared Function Pattern(ByVal what As String, ByVal whole As Boolean) As String
            Dim sb As New Text.StringBuilder
            Dim i As Integer = 0
            Do While i < what.Length
                Dim ch As Char = what(i)
                If ch = "~"c AndAlso i + 1 < what.Length Then
                    i += 1
                    sb.Append(Regex.Escape(what(i).ToString()))
                ElseIf ch = "*"c Then
                    sb.Append(".*")
                ElseIf ch = "?"c Then
                    sb.Append(".")
                Else
                    sb.Append(Regex.Escape(ch.ToString()))
                End If
                i += 1
            Loop
            Return If(whole, "^" & sb.ToString() & "$", sb.ToString())
        End Function

        ''' <summary>Searches the used part of the range after After (default: its first cell, which is searched
        ''' last), by rows (1) or columns (2), forwards (1) or backwards (2); LookAt 1 whole, 2 part.</summary>
        Public Function Find(ByVal What As Object, Optional ByVal After As Object = Nothing, Optional ByVal LookIn As Object = Nothing, Optional ByVal LookAt As Object = Nothing, Optional ByVal SearchOrder As Object = Nothing, Optional ByVal SearchDirection As Object = Nothing, Optional ByVal MatchCase As Object = Nothing, Optional ByVal MatchByte As Object = Nothing, Optional ByVal SearchFormat As Object = Nothing) As Object
            ' LookIn, MatchByte and SearchFormat are ignored. A cell with a formula is always
            ' matched on its formula text and any other cell on its displayed text, whereas Excel
            ' with LookIn xlValues matches the computed value.
            mLastWhat = CStr(What)
            If Not None(LookAt) Then mLastAt = CInt(LookAt)
            If Not None(SearchOrder) Then mLastOrder = CInt(SearchOrder)
            If Not None(MatchCase) Then mLastCase = CBool(MatchCase)
            Dim back As Boolean = Not None(SearchDirection) AndAlso CInt(SearchDirection) = 2
            Return Search(After, back)
        End Function

        Public Function FindNext(Optional ByVal After As Object = Nothing) As Object
            Return Search(After, False)
        End Function

        Public Function FindPrevious(Optional ByVal After As Object = Nothing) As Object
            Return Search(After, True)
        End Function

        Private Function Search(ByVal After As Object, ByVal back As Boolean) As Range
            If mLastWhat = "" Then Return Nothing
            Dim re As New Regex(Pattern(mLastWhat, mLastAt = 1), If(mLastCase, RegexOptions.None, RegexOptions.IgnoreCase) Or RegexOptions.Singleline)
            Dim used As Range = IntersectWith(Sheet.UsedRange)
            If used Is Nothing Then Return Nothing
            Dim cells As New List(Of Range)
            For Each a As Rect In used.Rects
                If mLastOrder = 2 Then
                    For c As Integer = a.C1 To a.C2
                        For r As Integer = a.R1 To a.R2
                            cells.Add(New Range(Sheet, r, c, r, c))
                        Next
                    Next
                Else
                    For r As Integer = a.R1 To a.R2
                        For c As Integer = a.C1 To a.C2
                            cells.Add(New Range(Sheet, r, c, r, c))
                        Next
                    Next
                End If
            Next
            Dim start As Integer = 0
            Dim aft As Range = If(None(After), New Range(Sheet, Rects(0).R1, Rects(0).C1, Rects(0).R1, Rects(0).C1), CType(After, Range))
            Dim k As Integer = cells.FindIndex(Function(x) x.Row = aft.Row AndAlso x.Column = aft.Column)
            Dim n As Integer = cells.Count
            For i As Integer = 1 To n
                Dim idx As Integer
                If k < 0 Then
                    idx = If(back, n - i, i - 1)
                Else
                    idx = ((k + If(back, -i, i)) Mod n + n) Mod n
                End If
                Dim c = cells(idx).Cell(cells(idx).Row, cells(idx).Column)
                Dim txt As String = If(c.HasFormula, "=" & c.FormulaA1, CStr(cells(idx).Text))
                If txt <> "" AndAlso re.IsMatch(txt) Then Return cells(idx)
            Next
            Return Nothing
        End Function
    End Class

End Namespace
