' Provides three Excel helpers that share the xlApp application object. EEVAL rewrites a free-form
' math string into a form that Evaluate accepts and returns its value. One routine tallies how
' often each non-empty value occurs in the selection and writes the sorted counts to a new sheet.
' Another writes a SUM formula on each row whose chosen column ends in 小计, covering the rows back
' to the previous such row.
Partial Public Class ToolMoudle
    Public Function EEVAL(ByVal mValue As String) As Double
        Dim m替换对() As String, m被替换对() As String, i As Integer
        ' Patterns pair by index with the replacements on the next line after splitting on 、, and
        ' each runs on the previous result, so order matters; for example "2^3" becomes
        ' "pow(2,3)", and text in 【】 or [] is removed.
        m替换对 = Split("\blog10e\b、\bln(?=10\b|2\b)、\blog\(、＋、－、×、÷、（、）、(\w+(?:\([^\(\)]*\))?)\^(\w+(?:\([^\(\)]*\))?)、" & _
        "\b(sqrt|round|random|pow(er)?|PI|min|max|log(10E)?|ln(2|10)|Int|floor|exp|E|ceil|abs|a?tan2?|a?sin|a?cos)\b、【.*?】|\[[^\[\]]*\]|(Math\.)(?=\1)、" & _
        "\b(Math\.)?Int、power\b、Math.e\b、\.pi\(\)、\b(Math\.)?ln\(", "、")
        m被替换对 = Split("LOG10E、LN、LOG10E*log(、+、-、*、/、(、)、pow($1,$2)、Math.$1、、parseInt、pow、Math.E、.PI、Math.log(", "、")
        With CreateObject("VBSCRIPT.REGEXP")
            .Global = True
            .IgnoreCase = True
            ' Chinese characters are stripped before lowercasing and the rewrites.
            .Pattern = "[一-﨩]+"
            mValue = LCase(.Replace(mValue, ""))
            For i = 0 To UBound(m替换对)
                .Pattern = m替换对(i)
                mValue = .Replace(mValue, m被替换对(i))
            Next
        End With
        ' An input that is empty after rewriting returns -9999 instead of calling Evaluate.
        If mValue <> "" Then EEVAL = xlApp.Evaluate(mValue) Else EEVAL = -9999
    End Function
    Sub m统计单元格内容出现次数()
        Dim rt, arr, d, t, rs
        d = CreateObject("scripting.dictionary")
        ' CompareMode 1 compares keys as text, so "A" and "a" count together.
        If MsgBox("是否忽略大小写", vbYesNo + 64, "统计单元格内容出现次数") = vbYes Then d.CompareMode = 1
        If xlApp.Selection.count = 1 Then rt = new_Share.GetSelectColumnToRng(0, Nothing) Else rt = new_Share.GetSelectToRng(Nothing)
        If rt Is Nothing Then MsgBox("选定单元格中没有内容") : Exit Sub
        arr = rt.value
        For Each t In arr
            ' A missing key reads as Empty, so Empty + 1 gives 1 on first sight; zero-length cells
            ' are skipped.
            If Len(t) > 0 Then d(t) = d(t) + 1
        Next
        With xlApp
            .ScreenUpdating = False
            t = .Sheets.Add(After:=.Sheets(.Sheets.Count))
            ' The time suffix keeps repeated runs from reusing a sheet name unless they fall in
            ' the same second.
            t.Name = "统计结果" & .WorksheetFunction.Text(Now, "(hh.mm.ss)")
            rs = t.range("A1:g1")
            rs.Merge()
            rs.value = "统计范围：" & rt.address & " 统计时间：" & Now
            rs.Font.Bold = True
            rs.Interior.ColorIndex = 15
            rs = Nothing
            rs = t.range("A3:b3")
            rs.value = New String() {"单元格内容", "出现次数"}
            rs.Font.Bold = True
            rs.Interior.ColorIndex = 15
            rs = Nothing
            ' Keys and items come back in the same order, so the two columns stay aligned;
            ' Transpose turns each one-dimensional array into a column.
            t.range("A4").resize(d.count) = .WorksheetFunction.Transpose(d.keys)
            t.range("b4").resize(d.count) = .WorksheetFunction.Transpose(d.items)
            ' Sheets.Add activated the new sheet, so this unqualified Range sorts it, descending
            ' by count.
            .Range("a4:b4" & d.count).Sort(.Range("b4"), 2, , , 1)
            .Cells.Columns.AutoFit()
            .ScreenUpdating = True
            Msgboxa("统计完成", 1)
        End With
    End Sub
    '根据小计快速生成汇总公式
    Sub m根据小计快速生成汇总公式()
        Dim colr As String, i As Long, arr, arrcol As Object, arBz As Boolean
        colr = mGetSetting("小计快速生成汇总公式", "b,f,k")
        colr = InputBox("请输入小计所在列的列号和需要计算列的列号，用英文逗号隔开，如 b,f,k" & vbLf & _
        "其中b就是指小计在B列【小计所在列必须包含小计两字】，后面就是需要计算的列", , colr) & ""
        If colr = "" Then Exit Sub
        mSaveSetting("小计快速生成汇总公式", colr)
        Dim rt As Object, bk As Integer, lc As Long
        Dim c As Integer, cl As Integer, k As Integer, cls As Long
        rt = new_Share.GetUsedToRng(Nothing)
        arr = rt.value
        SaveToXmlRng(rt)
        cls = UBound(arr, 1)
        ' Only single-letter columns work, because Asc − 96 maps a→1 … z→26; "b,f,k" gives a
        ' subtotal column of 2 and sum columns 6 and 11.
        If colr Like "[a-zA-Z],[a-zA-Z]*" Then
            arrcol = Split(LCase(colr), ",")
            bk = UBound(arrcol)
            lc = 1
            cl = Asc(arrcol(0)) - 96
            For i = 1 To cls
                If arr(i, cl) Like "*小计" Then
                    For c = 1 To bk
                        k = Asc(arrcol(c)) - 96
                        ' With subtotals in rows 5 and 9, F5 gets =sum(f1:f4), then lc becomes 6
                        ' and F9 gets =sum(f6:f8).
                        xlApp.Cells(i, k).FormulaLocal = "=sum(" & arrcol(c) & lc & ":" & arrcol(c) & i - 1 & ")"
                    Next
                    lc = i + 1
                    arBz = True
                End If
            Next
            If arBz Then
                Msgboxa("小计公式已写入需统计列的单元格中", 1)
            Else
                Msgboxa("在当前表格中 " & arrcol(0) & "列 未找到有小计的单元格", 1)
            End If
        Else
            Msgboxa("输入错误不能识别,请输入如下样式b,e,f", 1)
        End If
        SetOnUndo()
    End Sub
End Class
