''' <summary>
''' Lists the numbers from a start value to an end value, taken in steps, that no cell in a chosen
''' sheet range holds, and writes them to a new workbook. Loading the form and picking a range both
''' fill the start and end boxes from the range's minimum and maximum. The run compares texts, not
''' numbers: each cell's value as a string against each candidate as formatted by the format box.
''' </summary>
Public Class 列出缺失的数
    Dim new_Share As New M_Share
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub 列出缺失的数_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        ' A selection of several cells is used as it stands; a single cell is replaced by the
        ' address the helper returns for it.
        If xlApp.Selection.count > 1 Then
            Range_Text.Text = xlApp.Selection.address
        Else
            Range_Text.Text = new_Share.GetSelectColumnAddress
        End If
        Range_Text.Enabled = False
        SetWithinRange(StartN_Nud, xlApp.WorksheetFunction.Min(xlApp.Range(Range_Text.Text)))
        SetWithinRange(EndN_Nud, xlApp.WorksheetFunction.Max(xlApp.Range(Range_Text.Text)))
        TextFormat_Text.Text = "0"
    End Sub

    ''' <summary>Sets the box to the value, kept within its limits, since a value outside them throws.
    ''' The box's Tag keeps what was filled in.</summary>
    Private Sub SetWithinRange(ByVal box As NumericUpDown, ByVal value As Decimal)
        box.Value = Math.Min(box.Maximum, Math.Max(box.Minimum, value))
        box.Tag = box.Value
    End Sub

    Private Sub GetRange_Btn_Click(sender As Object, e As EventArgs) Handles GetRange_Btn.Click

        ' The form leaves topmost only while the picking prompt is open, then is raised again.
        TopMost = False
        Dim rangeStr As String = new_Share.GetRangeDress("请选择计算的单元格区域", Me.Name)
        TopMost = True
        If rangeStr <> "" Then
            Range_Text.Enabled = True
            Range_Text.Text = rangeStr
            Range_Text.Enabled = False
            ' Only fills fields still holding what was filled in, so numbers the user typed are kept.
            If StartN_Nud.Value = StartN_Nud.Tag Then
                SetWithinRange(StartN_Nud, xlApp.WorksheetFunction.Min(xlApp.Range(Range_Text.Text)))
            End If
            If EndN_Nud.Value = EndN_Nud.Tag Then
                SetWithinRange(EndN_Nud, xlApp.WorksheetFunction.Max(xlApp.Range(Range_Text.Text)))
            End If
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo err001
        Dim i As Long, mRow As Long, myval As String, arr(0, 0) As Object, myv As Object, cellV As Object
        Dim objD As Object, DicV As Object, DicV_str As String, ts As String, StartN_val As Long, EndN_val As Long, StepN As Long
        '设置字典对象
        objD = CreateObject("scripting.dictionary", "")
        DicV_str = Range_Text.Text
        ts = TextFormat_Text.Text
        If ts = "" Then ts = "0"
        If DicV_str = "" Then
            Msgboxa("检查范围不能为空", 1) : Exit Sub
        Else
            ' Limiting the range to the used area drops empty rows and columns; Nothing means the
            ' range lies wholly outside the data.
            DicV = xlApp.Intersect(xlApp.Range(DicV_str), xlApp.ActiveSheet.UsedRange)
            If DicV Is Nothing Then Msgboxa("指定的检查范围中没有数据", 1) : Exit Sub
        End If

        StartN_val = StartN_Nud.Value
        EndN_val = EndN_Nud.Value
        StepN = StepN_Nud.Value

        If EndN_val <= StartN_val Then
            Msgboxa("结束数字不能小于或等于开始的数字", 1) : Exit Sub
        End If
        myv = DicV.value

        ' A one-cell range gives back a single value rather than an array, so the loop below could
        ' not run.
        If IsArray(myv) = False Then
            Msgboxa("检查范围中只有一个单元格", 1) : Exit Sub
        End If
        '遍历数组，将记录添加到字典中
        For Each cellV In myv
            ' Empty cells are skipped, and duplicate values share one key.
            If cellV IsNot Nothing Then objD(cellV.ToString) = 0
        Next '用数组myv循环给cellV赋值
        ' This reserves at least one row per candidate, enough even for step 1; for example, 1 to
        ' 5 reserves rows 0 to 5.
        ReDim arr(EndN_val - StartN_val + 1, 0)
        With xlApp.WorksheetFunction
            For i = StartN_val To EndN_val Step StepN
                ' With format "0", cells 1 and 5, start 1, end 5 and step 2, the texts "1", "3"
                ' and "5" are checked and only "3" is listed. With "000" the text becomes "001",
                ' which a cell holding 1 does not match.
                myval = .Text(i, ts)
                If objD.exists(myval) = False Then
                    arr(mRow, 0) = myval : mRow = mRow + 1
                End If
            Next i
        End With
        If mRow > 0 Then
            With xlApp
                .Workbooks.Add
                .Range("a1").value = StartN_val & "-" & EndN_val & "中缺少的数字"
                .Range("a1").Font.Bold = True
                .Range("a2").Resize(mRow).value = arr '将数组arr的值写入到创建的工作簿
                .ActiveSheet.name = "检查结果"
            End With
        Else
            Msgboxa("在指定范围中未检查出缺少的数字", 1)
        End If
        ' The form closes after any finished run, with or without results.
        Me.Dispose()
        Exit Sub '正常退出程序

err001: '代码错误处理的入口

        Msgboxa(Err.Description, 1)
    End Sub
End Class
