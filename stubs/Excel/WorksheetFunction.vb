' Stand-in for Excel's WorksheetFunction: the functions the add-in calls, computed here. Not Excel; see README.
Namespace Microsoft.Office.Interop.Excel

    Public Class WorksheetFunction
        Private ReadOnly mApp As Application
        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        ''' <summary>Every value of the arguments: the cells of ranges, the items of arrays, plain values.</summary>
        Private Shared Iterator Function Values(ByVal args() As Object) As IEnumerable(Of Object)
            For Each a As Object In args
                If TypeOf a Is Range Then
                    Dim used As Range = CType(a, Range).IntersectWith(CType(a, Range).Sheet.UsedRange)
                    If used Is Nothing Then Continue For
                    For Each c As Range In used
                        Yield c.Value
                    Next
                ElseIf TypeOf a Is Array Then
                    For Each v As Object In CType(a, Array)
                        Yield v
                    Next
                Else
                    Yield a
                End If
            Next
        End Function

        Private Shared Function Numbers(ByVal args() As Object) As List(Of Double)
            ' Only Double, Integer, Long and Decimal values count, so a Date value is passed over
            ' by Sum, Count, Max, Min, Average and Mode, whereas Excel treats a date as its serial
            ' number.
            Return Values(args).Where(Function(v) TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal).Select(Function(v) CDbl(v)).ToList()
        End Function

        Public Function Text(ByVal Arg1 As Object, ByVal Arg2 As Object) As String
            Return NumberFormats.Format(If(TypeOf Arg1 Is Range, CType(Arg1, Range).Value, Arg1), CStr(Arg2))
        End Function

        Public Function CountA(ByVal ParamArray Args() As Object) As Double
            Return Values(Args).Count(Function(v) v IsNot Nothing AndAlso Not (TypeOf v Is String AndAlso CStr(v) = ""))
        End Function

        Public Function Count(ByVal ParamArray Args() As Object) As Double
            Return Numbers(Args).Count
        End Function

        Public Function Sum(ByVal ParamArray Args() As Object) As Double
            Return Numbers(Args).Sum()
        End Function

        Public Function Max(ByVal ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Return If(n.Count = 0, 0, n.Max())
        End Function

        Public Function Min(ByVal ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Return If(n.Count = 0, 0, n.Min())
        End Function

        Public Function Average(ByVal ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            If n.Count = 0 Then Throw Application.ExcelError("无法取得类'WorksheetFunction'的 Average 属性")
            Return n.Average()
        End Function

        ''' <summary>Turns a 1-D array into a column (1-based n×1) and a 2-D array or range round.</summary>
        Public Function Transpose(ByVal Arg1 As Object) As Object
            Dim src As Object = If(TypeOf Arg1 Is Range, CType(Arg1, Range).Value, Arg1)
            Dim arr As Array = src
            If arr.Rank = 1 Then
                Dim res As Object(,) = CType(Array.CreateInstance(GetType(Object), {arr.Length, 1}, {1, 1}), Object(,))
                Dim i As Integer = 1
                For Each v As Object In arr
                    res(i, 1) = v
                    i += 1
                Next
                Return res
            End If
            Dim rows As Integer = arr.GetLength(0), cols As Integer = arr.GetLength(1)
            Dim t As Object(,) = CType(Array.CreateInstance(GetType(Object), {cols, rows}, {1, 1}), Object(,))
            For r As Integer = 0 To rows - 1
                For c As Integer = 0 To cols - 1
                    t(c + 1, r + 1) = arr.GetValue(arr.GetLowerBound(0) + r, arr.GetLowerBound(1) + c)
                Next
            Next
            Return t
        End Function

        ''' <summary>Not one of Excel's WorksheetFunction members (its VBA callers use the LEFT worksheet function): the
        ''' first Num_chars characters, as LEFT gives them.</summary>
        Public Function Left(ByVal Text As Object, Optional ByVal Num_chars As Object = 1) As String
            Return Strings.Left(CStr(If(TypeOf Text Is Range, CType(Text, Range).Text, Text)), CInt(Num_chars))
        End Function

        ''' <summary>Rounds half away from zero, as Excel does.</summary>
        Public Function Round(ByVal Arg1 As Object, ByVal Arg2 As Object) As Double
            Return Math.Round(CDbl(Arg1), CInt(Arg2), MidpointRounding.AwayFromZero)
        End Function

        Public Function Proper(ByVal Arg1 As Object) As String
            Dim s As String = CStr(Arg1).ToLowerInvariant()
            Dim sb As New Text.StringBuilder(s)
            For i As Integer = 0 To s.Length - 1
                If Char.IsLetter(s(i)) AndAlso (i = 0 OrElse Not Char.IsLetter(s(i - 1))) Then sb(i) = Char.ToUpperInvariant(s(i))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The most frequent number (the first to reach that count); error 1004 when no number repeats.</summary>
        Public Function Mode(ByVal ParamArray Args() As Object) As Double
            Dim n = Numbers(Args)
            Dim best = n.GroupBy(Function(x) x).Where(Function(g) g.Count() > 1).OrderByDescending(Function(g) g.Count()).FirstOrDefault()
            If best Is Nothing Then Throw Application.ExcelError("无法取得类'WorksheetFunction'的 Mode 属性")
            Return best.Key
        End Function
    End Class

End Namespace
