' Runs Excel cell operations on the shared xlApp: it splits merged cells at horizontal page breaks
' on a copied sheet, merges runs of equal values or blanks down the selected columns, unmerges
' with fill-down, and selects cells that share the active cell's number format. Each routine first
' asks for confirmation. It gets the last row, last column and selected columns from new_Share
' helpers and turns off ScreenUpdating while it works. The three column routines save UsedRange
' with SaveToXmlRng before changing anything and call SetOnUndo afterwards. Errors jump to eDone,
' which shows the error description.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class ToolMoudle
    ''' <summary>
    ''' Supplies the sheet extents, the selected column address and the per-column ranges that every
    ''' routine here uses.
    ''' </summary>
    Dim new_Share As New M_Share

#Region "单元格操作"
    ''' <summary>
    ''' 合并单元格打印时分页显示
    ''' </summary>
    Public Sub m合并单元格跨页显示()
        On Error GoTo eDone
        Dim K As Long '页号
        Dim iStart As Integer
        Dim iBreakRow As Long
        Dim iEnd As Long
        Dim iMergeStart As Long
        Dim iMergeEnd As Long
        Dim rngHandler As Object

        If MsgBox("是否对当前表格进行合并单元格调整，为了避免原始数据受影响，工具将复制一个新表中进行。设置好的数据只针对打印数据", MsgBoxStyle.YesNo, "合并单元格打印时分页显示") = MsgBoxResult.No Then Exit Sub
        ' Copy with no argument puts the sheet into a new workbook, which becomes active, so wk
        ' and all later edits refer to the copy.
        xlApp.ActiveSheet.Copy()

        Dim wk As Object = xlApp.ActiveSheet
        Dim MaxR As Long = new_Share.GetMaxR(Nothing)
        Dim MaxC As Int32 = new_Share.GetMaxC(Nothing)
        Dim MgRng As Object = wk.Range("a1").Resize(MaxR, MaxC)
        xlApp.ScreenUpdating = False
        ' Page break preview lets Excel lay out the printed pages, so HPageBreaks reflects the
        ' current breaks when it is read below.
        xlApp.ActiveWindow.View = Excel.XlWindowView.xlPageBreakPreview
        For K = 1 To wk.HPageBreaks.Count
            ' The break row is the first row of the new page, so a merge area that starts above it
            ' crosses the break.
            iBreakRow = wk.HPageBreaks(K).Location.Row
            For iStart = 1 To MaxC
                If xlApp.Cells(iBreakRow, iStart).MergeCells = True Then
                    rngHandler = xlApp.Cells(iBreakRow, iStart).MergeArea
                    With rngHandler
                        iMergeStart = .Row
                        ' The end row comes from the number of rows in the merge area. For example,
                        ' a merge area of three rows starting at row 10 gives an end row of 12.
                        iMergeEnd = iMergeStart + .Rows.Count - 1
                        ' Only merges that start above the break are split, because one that
                        ' starts on the break row already begins on the new page. For example,
                        ' rows 10 to 12 with a break at row 12 give an upper part of rows 10 to 11
                        ' and a lower part of row 12.
                        If iMergeStart < iBreakRow Then
                            iEnd = iBreakRow - 1
                            .UnMerge() '合并单元格的内容会保存到最前一个单元格
                            With xlApp.Range(xlApp.Cells(iMergeStart, iStart), xlApp.Cells(iEnd, iStart))
                                .Merge() '合并
                                .Borders.LineStyle = 1 '画框
                            End With
                            iMergeStart = iEnd + 1
                            iEnd = iMergeEnd
                            With xlApp.Range(xlApp.Cells(iMergeStart, iStart), xlApp.Cells(iEnd, iStart))
                                ' rngHandler still covers the whole former area, and after UnMerge
                                ' only its top cell holds a value. Assigning its values fills the
                                ' lower part from the top, so the value appears again on the next
                                ' page.
                                .Value = rngHandler.Value
                                .Merge()
                                .Borders.LineStyle = 1
                            End With
                        End If
                    End With
                End If
            Next iStart
        Next K
        xlApp.ActiveWindow.View = Excel.XlWindowView.xlNormalView
        xlApp.ScreenUpdating = True
        Msgboxa("处理完成", 1)
        Exit Sub
eDone:
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' 批量合并指定相同单元格
    ''' </summary>
    Public Sub m批量合并相同单元格()
        On Error GoTo eDone
        Dim iRowStart As Long
        Dim iCol As Integer
        Dim rngValue As Object
        Dim rngDst As Object

        Dim rngCol As Object
        Dim rngCell As Object
        Dim iSelectAdr As String
        ' The colon is swapped for a full-width one only in the prompt text, while Range still
        ' uses the original address.
        iSelectAdr = new_Share.GetSelectColumnAddress()
        If MsgBox("是否对当前表格的 " & Replace(iSelectAdr, ":", "：") & " 列中相同单元格进行合并" & vbLf & "该功能是对上下单元格内容相同进行合并", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "批量合并相同单元格") <> MsgBoxResult.Yes Then Exit Sub

        ' Intersecting with row 1 gives one cell per selected column, so the loop below visits
        ' each column once.
        rngCol = xlApp.Intersect(xlApp.Rows(1), xlApp.Range(iSelectAdr))
        iRowStart = new_Share.GetMaxR(Nothing)

        ' The used range is saved before any merge and SetOnUndo is called after success, so the
        ' whole batch can be undone.
        SaveToXmlRng(xlApp.ActiveSheet.usedrange)
        xlApp.ScreenUpdating = False
        ' Alerts are off because merging cells that hold values would otherwise ask about keeping
        ' only the top-left value.
        xlApp.DisplayAlerts = False
        For Each rngCell In rngCol
            iCol = rngCell.column
            rngValue = new_Share.GetSelectColumnToRng(rngCell.column, Nothing)
            If rngValue Is Nothing Then Continue For
            ' V is indexed by sheet row, with iRow running from 2 to the last row from GetMaxR.
            Dim V = rngValue.value
            rngDst = xlApp.Cells(1, iCol)
            For iRow = 2 To iRowStart
                ' A run keeps growing while each value equals the one above, and a change merges
                ' the run and starts a new one. For values A, A, B in rows 1 to 3, rows 1 and 2
                ' merge when row 3 differs, and row 3 starts the next run.
                If V(iRow, 1) = V(iRow - 1, 1) Then '与上一行相同时
                    rngDst = rngDst.Resize(rngDst.Count + 1)
                Else
                    rngDst.Merge()
                    rngDst = xlApp.Cells(iRow, iCol)
                End If
            Next
            ' The last run has no differing row after it, so it is merged here.
            rngDst.Merge()
        Next rngCell
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa("合并完成", 1)
        SetOnUndo()
        Exit Sub
eDone:
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' 批量拆分单元格
    ''' </summary>
    Public Sub m批量拆分单元格()
        On Error GoTo eDone
        Dim rngCol As Object
        Dim rngCell As Object
        Dim iCol As Integer
        Dim iRowStart As Long
        Dim rngHand As Object
        Dim iSelectAdr As String
        iSelectAdr = new_Share.GetSelectColumnAddress()
        If MsgBox("是否对当前表格的 " & Replace(iSelectAdr, ":", "：") & " 列中的合并单元格进行拆分" & vbLf & "拆分后还会保留原单元格内容", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "批量拆分单元格") <> MsgBoxResult.Yes Then Exit Sub

        rngCol = xlApp.Intersect(xlApp.Rows(1), xlApp.Range(iSelectAdr))
        iRowStart = new_Share.GetMaxR(Nothing)

        SaveToXmlRng(xlApp.ActiveSheet.usedrange)
        xlApp.ScreenUpdating = False
        xlApp.DisplayAlerts = False
        For Each rngCell In rngCol
            iCol = rngCell.column
            rngHand = new_Share.GetSelectColumnToRng(rngCell.column, Nothing)
            If rngHand Is Nothing Then Continue For
            For Each rngItem In rngHand
                ' Only the top-left cell of a merge area passes this test, so each area is handled
                ' once, while unmerged cells have a MergeArea equal to themselves and are skipped.
                If rngItem.Address <> rngItem.MergeArea.Address And rngItem.Address = rngItem.MergeArea.Item(1).Address Then
                    rngItem.MergeArea.Select()
                    rngItem.MergeArea.UnMerge()
                    ' FillDown works on the selection, which is why the area is selected first. It
                    ' copies the top cell, the only one left holding the value, into the other
                    ' former cells.
                    xlApp.Selection.FillDown()
                End If
            Next
        Next rngCell
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa("拆分完成", 1)
        SetOnUndo()
        Exit Sub
eDone:
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' 批量合并空单元格（把空单元格向上合到有内容的单元格为止）
    ''' </summary>
    Public Sub m批量合并空单元格()
        On Error GoTo eDone
        Dim rngCol As Object
        Dim rngCell As Object
        Dim iCol As Integer
        Dim iRowStart As Long
        Dim rngHand As Object
        Dim iSelectAdr As String
        iSelectAdr = new_Share.GetSelectColumnAddress()
        If MsgBox("是否对当前表格的 " & Replace(iSelectAdr, ":", "：") & " 列中进行合并" & vbLf & "该功能是把空单元格和上一有内容的单元格合并在一起", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "批量合并空单元格") <> MsgBoxResult.Yes Then Exit Sub

        rngCol = xlApp.Intersect(xlApp.Rows(1), xlApp.Range(iSelectAdr))
        iRowStart = new_Share.GetMaxR(Nothing)

        SaveToXmlRng(xlApp.ActiveSheet.usedrange)
        xlApp.DisplayAlerts = False
        xlApp.ScreenUpdating = False
        For Each rngCell In rngCol
            iCol = rngCell.column
            rngHand = new_Share.GetSelectColumnToRng(rngCell.column, Nothing)
            If rngHand Is Nothing Then Continue For
            ' Each area is a contiguous run of blanks, and rngItem(1)(0) is the filled cell just
            ' above it. If a column has no blanks, that column is skipped.
            Dim rngBlank As Object = Nothing
            ' SpecialCells raises an error instead of returning an empty range when it finds no
            ' blanks, so errors are ignored just for this call and then sent back to eDone.
            On Error Resume Next
            rngBlank = rngHand.SpecialCells(4)
            On Error GoTo eDone
            If rngBlank Is Nothing Then Continue For
            For Each rngItem In rngBlank.Areas
                xlApp.Range(rngItem(1)(0), rngItem).Merge()
            Next rngItem
        Next rngCell
        xlApp.ScreenUpdating = True
        xlApp.DisplayAlerts = True
        Msgboxa("合并完成", 1)
        SetOnUndo()
        Exit Sub
eDone:
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' 选取数字格式一致的单元格
    ''' </summary>
    Public Sub m选取数字格式相同的单元格()
        On Error GoTo eDone
        Dim rngAdress As String
        Dim StrFmat As String
        Dim X_Count As Long

        ' Exactly one cell must be selected, because the active cell's format is the condition.
        If xlApp.Selection.Count > 1 Then
            Msgboxa("请先只选择一个做为条件的单元格", 1)
            Exit Sub
        End If

        StrFmat = xlApp.ActiveCell.NumberFormatLocal

        xlApp.ScreenUpdating = False
        For Each hCell In xlApp.ActiveSheet.UsedRange
            Dim C As String = hCell.value
            ' Empty cells are skipped, so blank cells that share the format are not selected.
            If C = "" Then Continue For
            If hCell.NumberFormatLocal = StrFmat Then
                X_Count = X_Count + 1
                ' Relative addresses are joined with commas into one string, and SelectCell builds
                ' the range to select from it.
                rngAdress = rngAdress & hCell.Address(0, 0) & ","
            End If
        Next hCell
        new_Share.SelectCell(rngAdress).Select()
        xlApp.ScreenUpdating = True
        Msgboxa("已选定【" & CStr(X_Count) & "】条和当前单元格数字格式相同的单元格", 1)
        Exit Sub
eDone:
        Msgboxa(Err.Description, 1)
    End Sub
#End Region

End Class
