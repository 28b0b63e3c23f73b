' Batch tools for Excel cell comments, all working through the shared xlApp instance. One writes
' each formula in the selection into a sized comment. One gathers every comment from the open
' worksheets into a new workbook. One copies comment text into cell values, one stamps a
' user-entered text as a comment on selected cells, and one filters the active column and unhides
' rows holding comments. The formula and comment-to-value routines call SaveToXmlRng on the target
' range before editing and SetOnUndo afterwards.
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Public Class ToolMoudle

#Region "添加批注"
    Public Sub m为公式单元格添加批注()
        Dim rngToRng As Object
        Dim rngToRngs As Object

        ' SpecialCells(-4123) is xlCellTypeFormulas and raises an error when no formula cell
        ' exists, so the error is swallowed and rngToRngs stays Nothing for the check below.
        On Error Resume Next
        rngToRngs = xlApp.Selection.SpecialCells(-4123)
        On Error GoTo Err_Rem
        If rngToRngs Is Nothing Then
            Msgboxa("当前表格没有公式", 1)
            Exit Sub
        End If
        SaveToXmlRng(rngToRngs)
        xlApp.ScreenUpdating = False
        For Each rngToRng In rngToRngs
            ' AddComment fails on a cell that already has a comment, so any old one is removed
            ' first.
            rngToRng.ClearComments()
            With rngToRng.AddComment
                .Text(Text:=rngToRng.Formula)
                .Shape.Fill.ForeColor.SchemeColor = 42
                .Shape.AutoShapeType = 62
                .Shape.TextFrame.AutoSize = True
                ' Height is chosen by formula length in bands, e.g. a 120-character formula lands
                ' in 100 To 149 and gets 48 by 300; formulas of 50 characters or fewer, or over
                ' 1024, keep the AutoSize result.
                Select Case Len(rngToRng.Formula)
                    Case 51 To 99
                        .Shape.Height = 32
                        .Shape.Width = 300
                    Case 100 To 149
                        .Shape.Height = 48
                        .Shape.Width = 300
                    Case 150 To 299
                        .Shape.Height = 95
                        .Shape.Width = 300
                    Case 300 To 1024
                        .Shape.Height = 150
                        .Shape.Width = 300
                End Select
            End With
        Next
        xlApp.ScreenUpdating = True
        SetOnUndo()
        Msgboxa("选定范围中的公式已添加了批注", 1)
        Exit Sub
Err_Rem:
        ' Restores screen updating on the error path, which skips the normal restore above.
        xlApp.ScreenUpdating = True
        Msgboxa("出错了: " & Err.Description, 1)
    End Sub

#End Region 

#Region "导出表格中所有批注"
    Public Sub m导出表格中所有批注()
        Dim ii As Int64
        Dim sht As Object, rng As Object, rngCmts As Object
        Dim sWbName As String
        Dim arr(0, 0) As Object
        sWbName = xlApp.ActiveWorkbook.Name
        On Error GoTo Err_Rem
        Dim i As Integer
        i = 0
        ' Preallocates 100001 rows by 6 columns; ii counts the rows actually filled.
        ReDim arr(100000, 5)
        xlApp.ScreenUpdating = False
        For Each sht In xlApp.Worksheets
            With sht
                ' Reset per sheet because, under Resume Next, a failed SpecialCells(-4144)
                ' (xlCellTypeComments) skips the assignment and would otherwise leave the previous
                ' sheet's range in place.
                rngCmts = Nothing
                On Error Resume Next
                rngCmts = .Cells.SpecialCells(-4144)
                On Error GoTo Err_Rem
                If rngCmts Is Nothing = False Then
                    For Each rng In rngCmts
                        arr(ii, 0) = sht.Name
                        arr(ii, 1) = rng.Address
                        arr(ii, 2) = rng.Row
                        arr(ii, 3) = rng.Column
                        arr(ii, 4) = rng.Value
                        ' The leading apostrophe makes Excel store comment text as text even when
                        ' it looks like a number or formula.
                        arr(ii, 5) = "'" & rng.Comment.Text
                        ii = ii + 1
                    Next
                End If
            End With
        Next
        If ii > 0 Then
            xlApp.Workbooks.Add()
            xlApp.Range("A1:b1").Value = {"来自工作薄", sWbName}
            With xlApp.Range("A2:f2")
                .Value = {"工作表名", "单元格地址", "行", "列", "单元格内容", "批注内容"}
                .ColumnWidth = 30
                .Columns.AutoFit()
                .Font.Bold = True
                .Interior.ColorIndex = 49
                .Font.ColorIndex = 2
            End With
            ' Resize(ii, 6) takes only the first ii rows of arr, so the unused preallocated rows
            ' are not written.
            xlApp.Range("A3").Resize(ii, 6).Value = arr
            xlApp.Cells.WrapText = True
            xlApp.Range("b1").WrapText = False
            xlApp.ActiveSheet.Name = "表格批注列表"
        Else
            Msgboxa("当前表格中没有批注", 1)
        End If
        xlApp.ScreenUpdating = True
        Exit Sub
Err_Rem:
        Msgboxa(Err.Description, 1)
    End Sub

#End Region 

#Region "批注转单元格内容"
    Public Sub m批注转单元格内容()
        Dim rng As Object, rngs As Object
        ' Resume Next covers the whole routine, so a cell without a comment errors on
        ' rng.Comment.Text and its assignment is skipped, leaving the value as it was.
        On Error Resume Next
        rngs = new_Share.GetSelectToRng(Nothing)
        If rngs Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If
        SaveToXmlRng(rngs)
        ' Yes overwrites every cell with its comment text; No fills only cells whose value is
        ' empty.
        If MsgBox("单元格中有内容是否替换", vbYesNo) = vbYes Then
            For Each rng In rngs
                rng.Value = rng.Comment.Text
            Next
        Else
            For Each rng In rngs
                If Len(rng.Value) = 0 Then rng.Value = rng.Comment.Text
            Next
        End If
        SetOnUndo()
        Msgboxa("转换完成", 1)
    End Sub

#End Region 

#Region "添加指定内容到批注中"
    Public Sub m添加指定内容到批注中()
        Dim rng As Object, rngs As Object, content As Object
        Dim ic As String
        ' The last text entered is kept under this setting key and offered as the InputBox
        ' default.
        ic = mGetSetting("添加批注_批注内容", "")
        content = InputBox("请输入要添加的内容" & vbLf & "该功能会批量为单元格添加相同的批注", "添加指定内容到批注中", ic) & ""
        ' Cancel and an empty entry both end here without touching any comment.
        If content = "" Then Exit Sub
        mSaveSetting("添加批注_批注内容", CStr(content))
        On Error Resume Next
        rngs = xlApp.Selection.SpecialCells(-4144)
        ' A nonzero error means the selection has no comments, so control falls to the loop below,
        ' which comments every selected cell.
        If Err.Number Then
            Err.Clear()
        Else
            If MsgBox("批注中有内容是否替换", vbYesNo) = vbYes Then
                xlApp.Selection.SpecialCells(-4144).ClearComments()
                For Each rng In xlApp.Selection
                    rng.AddComment(content)
                Next
                ' Skips the add-where-missing loop, since every cell was just given the new
                ' comment.
                GoTo gt
            End If
        End If
        For Each rng In xlApp.Selection
            ' Cells that already have a comment keep their existing text.
            If rng.Comment Is Nothing Then
                rng.AddComment(content)
            End If
        Next
gt:
        Msgboxa("批注添加完成", 1)
    End Sub

#End Region 

#Region "筛选有批注的单元格"
    Public Sub m筛选有批注的单元格()
        Dim rng As Object, i As Object, rngs As Object
        Dim Rng1 As Object
        On Error GoTo Err_Rem
        Dim result As Object
        result = CreateObject("scripting.dictionary")
        rngs = new_Share.GetSelectColumnToRng(0, Nothing)
        If rngs Is Nothing Then
            Msgboxa("鼠标选定列中没有内容", 1)
            Exit Sub
        End If
        With rngs
            ' When the range holds no comments SpecialCells raises error 1004, which the handler
            ' reports as no comments in the column.
            rng = .SpecialCells(-4144)
            If Not rng Is Nothing Then
                For Each i In rng
                    ' Builds one union of the entire rows of the commented cells.
                    If Rng1 Is Nothing Then
                        Rng1 = i.EntireRow
                    Else
                        Rng1 = xlApp.Union(Rng1, i.EntireRow)
                    End If
                Next
            End If
        End With
        If Rng1 Is Nothing = False Then
            xlApp.ScreenUpdating = False
            xlApp.Cells.AutoFilter(xlApp.ActiveCell.Column, "=#@")
            xlApp.ActiveWindow.ScrollRow = 1
            ' Unhiding Rng1 after the filter makes every commented row visible whatever the filter
            ' hid.
            Rng1.Rows.Hidden = False
            xlApp.ScreenUpdating = True
        End If
        Exit Sub
Err_Rem:
        Select Case Err.Number
            Case 1004
                Msgboxa("当前列中没有批注", 1)
            Case Else
                Msgboxa(Err.Description, 1)
        End Select
    End Sub
#End Region 

End Class
