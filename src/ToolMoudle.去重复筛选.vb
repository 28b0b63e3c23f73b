' Computes a check character for 18-character ID strings, and toggles a filter that leaves visible
' only the first row for each value combination in the selected columns. The filter copies the
' used block into an array and builds a key for each row from the chosen columns. It gathers the
' first-seen rows into one range, applies an AutoFilter to hide the rows, then unhides that range.
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft.VisualBasic.FileIO
Partial Public Class ToolMoudle

    Function CheckNumer(SID As Object)
        'ID校验函数
        Dim strId1 As String, add_sum As Integer, wi As String, yan_result As String

        strId1 = Left(SID, 17)
        add_sum = 0
        wi = " 7 910 5 8 4 2 1 6 3 7 910 5 8 4 2"
        yan_result = "10X98765432"

        For i As Integer = 1 To 17
            ' Each weight is the two-character slice of wi at position 2i-1. For example, i=1
            ' reads " 7", which Val turns into 7.
            add_sum = add_sum + Val(Mid(wi, i * 2 - 1, 2)) * Val(Mid(strId1, i, 1))
        Next

        ' The sum mod 11 indexes yan_result from 1, so a remainder of 0 picks its first character.
        ' On a mismatch the 18th character is replaced; on a match SID is returned unchanged.
        If Mid(yan_result, add_sum Mod 11 + 1, 1) <> Mid(SID, 18, 1) Then
            CheckNumer = strId1 + Mid(yan_result, add_sum Mod 11 + 1, 1)
        Else
            CheckNumer = SID
        End If

    End Function

    Public Sub m去重复筛选()
        '去重复首次的值
        If xlApp.ActiveSheet.AutoFilterMode = True Then
            取消筛选()
            Exit Sub
        End If
        筛选首次出现的值()
    End Sub
    Public Sub 筛选首次出现的值()
        Dim keys_str As String, i, e_key, items, tempRange As Object, keysdict, itemsdict As Object, r As Long, k As Integer, event_cell As Object, j As Long, c As Integer, myd As Long, data_range_str As String
        keysdict = CreateObject("scripting.dictionary")
        itemsdict = CreateObject("scripting.dictionary")
        data_range_str = new_Share.GetSelectColumnAddress()
        myd = new_Share.GetMaxR(Nothing)
        c = new_Share.GetMaxC(Nothing)
        items = xlApp.Range("A1").Resize(myd, c).Value '将内容放置到数组中的值要快很多，因为这不需要通过与工作表之间交流。
        event_cell = xlApp.Intersect(xlApp.Rows(1), xlApp.Range(data_range_str))

        ' The dictionary keeps each selected column once, limited to columns within the used width
        ' c.
        For Each i In event_cell
            k = i.Column
            If k <= c Then
                keysdict(k) = 0
            End If
        Next
        If keysdict.count = 0 Then
            MsgBox("当前鼠标选定单元格所在列中没有内容")
            Exit Sub
        End If

        For r = 1 To myd

            keys_str = ""
            For Each e_key In keysdict.keys
                keys_str = keys_str & "|" & items(r, Val(e_key.ToString))
            Next

            ' Rows whose chosen cells are all empty are skipped. Row 1 counts toward j but never
            ' joins tempRange.
            If Replace(keys_str, "|", "") <> "" Then
                If itemsdict.exists(keys_str) = False Then
                    j = j + 1
                    If r > 1 Then
                        If tempRange Is Nothing Then
                            tempRange = xlApp.ActiveSheet.Rows(r)
                        Else
                            tempRange = xlApp.Union(tempRange, xlApp.ActiveSheet.Rows(r))
                        End If

                    End If
                    itemsdict(keys_str) = 0
                End If
            End If
        Next

        If j > 0 Then
            xlApp.ScreenUpdating = False
            xlApp.Cells.AutoFilter(xlApp.ActiveCell.Column, "=#@#@#@", Excel.XlAutoFilterOperator.xlAnd)
            If tempRange IsNot Nothing Then
                tempRange.Rows.Hidden = False
            End If
            xlApp.ActiveWindow.ScrollRow = 1
            xlApp.ScreenUpdating = True
            xlApp.StatusBar = "在" & myd & "条记录中 找到 " & j & " 条符合的记录"

        End If
    End Sub

End Class
