' Excel number-format codes applied to values, for Range.Text and WorksheetFunction.Text in the Excel stand-in.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Friend Module NumberFormats
        Friend Function Code(ByVal c As IXLCell) As String
            Dim f As String = c.Style.NumberFormat.Format
            If f = "" Then
                Select Case c.Style.NumberFormat.NumberFormatId
                    Case 0 : f = "General"
                    Case 14 : f = "yyyy/m/d"
                    Case 49 : f = "@"
                    Case 1 : f = "0"
                    Case 2 : f = "0.00"
                    Case 10 : f = "0.00%"
                    Case 22 : f = "yyyy/m/d h:mm"
                    Case Else : f = "General"
                End Select
                If f = "General" AndAlso c.DataType = XLDataType.DateTime Then f = "yyyy/m/d"
            End If
            Return f
        End Function

        Private ReadOnly DateCode As New Regex("[ymdhs]", RegexOptions.IgnoreCase)

        ''' <summary>Formats v with an Excel code: General, 0/#/./,/% digit codes, @, and y m d h s dates.</summary>
        Friend Function Format(ByVal v As Object, ByVal code As String) As String
            If v Is Nothing Then Return ""
            ' Only the first section of the code is kept, so negatives, zeros and text all use it,
            ' whereas Excel applies the second section to negative numbers and the third to zero.
            code = code.Split(";"c)(0).Replace("\", "").Replace("""", "")
            code = Regex.Replace(code, "\[[^\]]*\]", "")
            If code = "" OrElse code = "General" OrElse code = "G/通用格式" OrElse code = "@" Then
                If TypeOf v Is Date Then Return CDate(v).ToString("yyyy/M/d", CultureInfo.InvariantCulture)
                If TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal Then Return General(CDbl(v))
                Return CStr(v)
            End If
            If DateCode.IsMatch(code) AndAlso Not code.Contains("0") OrElse DateCode.IsMatch(code) AndAlso (TypeOf v Is Date) Then
                Dim d As Date
                If TypeOf v Is Date Then
                    d = CDate(v)
                ElseIf IsNumeric(v) Then
                    d = Date.FromOADate(CDbl(v))
                ElseIf Not Date.TryParse(CStr(v), d) Then
                    Return CStr(v)
                End If
                Return d.ToString(NetDateCode(code), CultureInfo.InvariantCulture)
            End If
            Dim num As Double
            If TypeOf v Is Date Then
                num = CDate(v).ToOADate()
            ElseIf Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, num) Then
                Return CStr(v)
            End If
            Return num.ToString(code, CultureInfo.InvariantCulture)
        End Function

        Friend Function General(ByVal d As Double) As String
            ' A whole number such as 1e15 prints here with all its digits, because only numbers
            ' below 1e11 take the first branch and the second still shows no exponent, whereas
            ' Excel's General shows it in scientific notation.
            If d = Math.Floor(d) AndAlso Math.Abs(d) < 100000000000.0 Then Return d.ToString("0", CultureInfo.InvariantCulture)
            Return d.ToString("0.##########", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Excel's m is a month unless it follows h or precedes s; .NET wants M for months.</summary>
        Private Function NetDateCode(ByVal code As String) As String
            Dim sb As New Text.StringBuilder
            Dim i As Integer = 0
            Dim lastHour As Boolean
            Do While i < code.Length
                Dim ch As Char = Char.ToLowerInvariant(code(i))
                Dim j As Integer = i
                Do While j < code.Length AndAlso Char.ToLowerInvariant(code(j)) = ch
                    j += 1
                Loop
                Dim run As String = code.Substring(i, j - i)
                Select Case ch
                    Case "m"c
                        Dim rest As String = code.Substring(j).TrimStart(":"c, " "c)
                        Dim minute As Boolean = lastHour OrElse rest.StartsWith("s", StringComparison.OrdinalIgnoreCase)
                        sb.Append(If(minute, run.ToLowerInvariant(), run.ToUpperInvariant()))
                        lastHour = False
                    Case "y"c : sb.Append(run.ToLowerInvariant())
                    Case "d"c : sb.Append(run.ToLowerInvariant())
                    Case "h"c : sb.Append(run.ToUpperInvariant()) : lastHour = True
                    Case "s"c : sb.Append(run.ToLowerInvariant())
                    Case Else
                        If Char.IsLetter(ch) Then sb.Append("'" & run & "'") Else sb.Append(If(run = "/" OrElse run = ":", "'" & run & "'", run))
                End Select
                If ch <> "m"c AndAlso ch <> "h"c AndAlso Char.IsLetter(ch) Then lastHour = False
                i = j
            Loop
            Return sb.ToString()
        End Function
    End Module

End Namespace
