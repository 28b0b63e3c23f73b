' Excel tools that act on the current selection: counting and summing cells by fill colour and by
' font colour into a new workbook, registering a custom A, B, C… fill list, and converting cell
' contents between text, number and date forms. Each converting method follows the same order: get
' the selection from new_Share.GetSelectToRng and stop if it is Nothing, snapshot it with
' SaveToXmlRng before touching any cell, switch ScreenUpdating off for the loop and back on in
' both the normal and error paths, then register an undo action.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Imports System.Drawing
Partial Public Class ToolMoudle

    Sub m颜色计数与求和()
        '根据单元格颜色进行筛选并计数求和，如按填充颜色统计出某个颜色的个数及相应的数值的和，按字体的颜色也是如此
        On Error GoTo LL
        Dim 填充颜色 As Long '填充颜色
        Dim 字体颜色 As Long '字体颜色
        ' d1 and d2 count cells keyed by fill and font colour text; d3 and d4 sum values under the
        ' same keys, so d1/d3 and d2/d4 list their items in matching order.
        Dim d1, d2, d3, d4 '词典
        Dim i, j, k As Integer
        Dim 单元格区域 As String
        Dim em
        Dim t As Double
        Dim e As Object
        d1 = CreateObject("scripting.dictionary")  '颜色为索引的词典
        d2 = CreateObject("scripting.dictionary")  '颜色为索引的词典
        d3 = CreateObject("scripting.dictionary")  '颜色为索引 val值为求和词典
        d4 = CreateObject("scripting.dictionary")  '颜色为索引颜色 val值为求和词典
        e = new_Share.GetSelectToRng(Nothing) : If e Is Nothing Then Msgboxa("选定范围中没有内容", 1) : Exit Sub
        单元格区域 = e.Address
        For Each em In e
            With em
                填充颜色 = .Interior.Color
                字体颜色 = .Font.Color
                ' Val reads leading digits only, so "12abc" adds 12 and plain text adds 0.
                t = Val(.Value)
            End With
            ' A missing key reads as Empty, which adds as 0, so a colour's first cell yields a
            ' count of 1.
            d1("" & 填充颜色) = d1("" & 填充颜色) + 1
            d2("" & 字体颜色) = d2("" & 字体颜色) + 1
            d3("" & 填充颜色) = d3("" & 填充颜色) + t
            d4("" & 字体颜色) = d4("" & 字体颜色) + t
        Next
        i = d1.Count
        j = d2.Count
        ' Guards the Resize calls below against a row count of zero.
        If i > 0 Then
            xlApp.ScreenUpdating = False
            xlApp.Workbooks.Add()
            xlApp.Range("A3:g3").Value = New String() {"填充颜色", "数量", "求和", "", "字体颜色", "数量", "求和"}
            xlApp.Range("A3:g3").Font.Bold = True
            ' Transpose turns the one-dimensional keys array into a column; Resize(i) gives it
            ' exactly one row per colour.
            xlApp.Range("a4").Resize(i).Value = xlApp.WorksheetFunction.Transpose(d1.keys)
            xlApp.Range("b4").Resize(i).Value = xlApp.WorksheetFunction.Transpose(d1.items)
            xlApp.Range("c4").Resize(i).Value = xlApp.WorksheetFunction.Transpose(d3.items)
            xlApp.Range("e4").Resize(j).Value = xlApp.WorksheetFunction.Transpose(d2.keys)
            xlApp.Range("f4").Resize(j).Value = xlApp.WorksheetFunction.Transpose(d2.items)
            xlApp.Range("g4").Resize(j).Value = xlApp.WorksheetFunction.Transpose(d4.items)
            For k = 1 To i
                ' Each key cell holds its colour number, so painting the cell with its own value
                ' shows the colour beside its count.
                xlApp.Cells(k + 3, 1).Interior.Color = xlApp.Cells(k + 3, 1).Value
            Next
            For k = 1 To j
                xlApp.Cells(k + 3, 5).Font.Color = xlApp.Cells(k + 3, 5).Value
            Next
            With xlApp.Range("A1:g1")
                .Merge()
                .Value = "单元格范围：" & 单元格区域
                .Font.Italic = True
                .Font.Bold = True
                .Interior.Color = &H99FFFF
            End With
            xlApp.ActiveSheet.Name = "颜色计数与求和"
            xlApp.ScreenUpdating = True
        End If
        Exit Sub
LL:     Msgboxa(Err.Description, 1)
    End Sub
    Sub m设置ABC填充序列()
        Dim tmp()
        Dim i As Integer
        ReDim tmp(0 To 255)
        xlApp.ScreenUpdating = False
        For i = 1 To 255
            ' Address of a row 1 cell looks like "$AB$1"; splitting on "$" gives "", "AB", "1", so
            ' element 1 is the column letters.
            tmp(i - 1) = Split(xlApp.Cells(1, i).Address, "$")(1)
        Next
        xlApp.ScreenUpdating = True
        ' Registering the letters as a custom list lets fill-dragging continue the A, B, C
        ' sequence.
        xlApp.AddCustomList(tmp)
        Msgboxa("设置ABC序列完成，在单元格中输入一个a往下拉就可以填充出abcd...", 1)
    End Sub
    Sub m单元格格式转成普通文本()
        On Error GoTo LL
        Dim e As Object, v As String, em As Object
        e = new_Share.GetSelectToRng(Nothing)
        If e Is Nothing Then Msgboxa("选定范围没有内容", 1) : Exit Sub
        ' The snapshot must precede any change so undo can restore the original contents.
        SaveToXmlRng(e)
        xlApp.ScreenUpdating = False
        For Each em In e
            ' Text is the displayed string, so formulas and formatted numbers become exactly what
            ' was shown; the apostrophe keeps it as text.
            v = em.Text
            ' Blank cells are skipped so they do not gain an apostrophe.
            If v <> "" Then em.Value = "'" & v
        Next
        xlApp.ScreenUpdating = True
        Msgboxa("选定范围中的内容已转换成普通文本格式" & vbLf & "<该工具还适用于公式转换成数值格式>", 1)
        SetOnUndo()
        Exit Sub
LL:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub
    Sub m数字格式转为文本格式()
        On Error GoTo LL
        Dim e As Object, v As String, em As Object
        e = new_Share.GetSelectToRng(Nothing)
        If e Is Nothing Then Msgboxa("选定范围中没有数据", 1) : Exit Sub
        SaveToXmlRng(e)
        xlApp.ScreenUpdating = False
        For Each em In e
            v = em.Text
            If IsNumeric(v) Then em.Value = "'" & v
        Next
        xlApp.ScreenUpdating = True
        Msgboxa("选定范围中的数字已转换成文本格式", 1)
        SetOnUndo()
        Exit Sub
LL:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub
    Sub m文本格式转为数字格式()
        On Error GoTo LL
        Dim e As Object, v As String, em As Object
        e = new_Share.GetSelectToRng(Nothing)
        If e Is Nothing Then Msgboxa("选定范围中没有数据", 1) : Exit Sub
        xlApp.ScreenUpdating = False
        SaveToXmlRng(e)
        For Each em In e

            With em
                v = .Value
                ' Resetting to General first lets the self-assignment below re-parse text-stored
                ' numbers as real numbers.
                .NumberFormatLocal = "G/通用格式"
                If IsNumeric(v) Then
                    .Value = .Value
                    ' Values with a decimal point stay General so decimals show, e.g. "3.5"; whole
                    ' numbers such as "42" get format "0".
                    If v Like "*#.#*" Then GoTo LNext
                    .NumberFormatLocal = "0"
                End If
LNext:
            End With
        Next
        xlApp.ScreenUpdating = True
        Msgboxa("选定范围中的文本格式的数字已转成数字格式", 1)
        ' Undo here names GetXmlRng directly, relying on the snapshot taken above.
        xlApp.OnUndo("撤消修改", "GetXmlRng")
        Exit Sub
LL:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub
    Sub m统一成标准日期格式()
        '将常见的时间格式进行统一200103-31 '04-3-1 2010-3-1 2010-3-20
        On Error GoTo LL
        Dim e As Object, v As String, em As Object
        e = new_Share.GetSelectToRng(Nothing)
        If e Is Nothing Then Msgboxa("选定范围没有内容", 1) : Exit Sub
        SaveToXmlRng(e)
        xlApp.ScreenUpdating = False
        For Each em In e
            v = em.Text
            ' Only cells whose text contains a digit go through FormatTime with mode 1.
            If v Like "*#*" Then em.Value = FormatTime(v, 1)
        Next
        ' The date format is applied to the whole selection, including cells the loop left
        ' unchanged.
        e.NumberFormatLocal = "yyyy-m-d;@"
        xlApp.ScreenUpdating = True
        Msgboxa("选定范围中的时间已转成标准的日期样式", 1)
        SetOnUndo()
        Exit Sub
LL:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

End Class
