' Exports and converts data from the running Excel instance held in xlApp. The routines write
' selected sheets or a selected range to separate .xls workbooks, dump each worksheet shape or the
' clipboard bitmap to JPEG files, and gather the same address from every sheet into one text file.
' Two more routines reshape a cross table into rows and evaluate text expressions in cells. Each
' routine is started on its own and reports its result through Msgboxa or MsgBox. Routines that
' turn off ScreenUpdating and DisplayAlerts turn them back on before they finish.
Imports System.Runtime
Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class ToolMoudle
    '-------导出工作表
    Public Sub 导出为单独工作薄()
        On Error GoTo bye1
        Dim myPath As String, myFileName As String, myFile As Object
        myPath = M_Main.getFolderPath("请选择文件夹")
        If myPath = "" Then
            Exit Sub
        End If

        ' A trailing backslash is added once here so that every save path below is simply folder
        ' plus sheet name.
        myPath = myPath & "\"
        xlApp.ScreenUpdating = False
        xlApp.DisplayAlerts = False
        ' Copy with no arguments puts each selected sheet into a new workbook, which becomes
        ' ActiveWorkbook. That workbook is saved under the sheet name and closed, so the next
        ' iteration starts again from the source window. With alerts off, an existing file of the
        ' same name is overwritten without a prompt.
        For Each myFile In xlApp.ActiveWindow.SelectedSheets
            myFileName = myFile.Name
            myFile.Copy()
            ' When Version equals "11.0", SaveAs gets no format argument; otherwise format code 56
            ' is passed with the .xls name.
            If xlApp.Version = "11.0" Then
                xlApp.ActiveWorkbook.SaveAs(myPath & myFileName & ".xls")
            Else
                xlApp.ActiveWorkbook.SaveAs(myPath & myFileName & ".xls", 56)
            End If
            xlApp.ActiveWorkbook.Close()
        Next
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        If MsgBox("工作表导出成功,是否打开表格所在目录", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "【提示您】") = vbYes Then
            OpenFolder(myPath)
        End If
        Exit Sub
' The error path restores both application flags before showing the message, so Excel is not left
' frozen.
bye1:
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub
    '导出选区为单独工作薄
    Public Sub m导出选区为单独工作薄()
        On Error GoTo bye1
        Dim bookname As String, taqq As Object, Address As String
        Dim w As Object
        Dim rng As Object
        rng = xlApp.Selection

        ' The address becomes the default file name, for example $A$1:$C$5 becomes $A$1,$C$5.
        Address = Replace(xlApp.Selection.Address, ":", ",")
        bookname = xlApp.GetSaveAsFilename(Address, "Excel文件 (*.xls),*.xls") & ""
        ' GetSaveAsFilename returns False on cancel, and the appended "" turns that into the
        ' string "False".
        If bookname = "False" Then Exit Sub
        taqq = xlApp.ActiveWorkbook
        xlApp.ScreenUpdating = False
        rng.copy()
        w = xlApp.Workbooks.Add
        ' Pasting formats, then column widths, then values leaves the new sheet looking like the
        ' source but without formulas.
        xlApp.Range("A1").PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteFormats)
        xlApp.Range("A1").PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteColumnWidths)
        xlApp.Range("A1").PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues)
        If xlApp.Version = "11.0" Then
            w.SaveAs(bookname)
        Else
            w.SaveAs(bookname, FileFormat:=56)
        End If
        xlApp.CutCopyMode = False
        xlApp.ScreenUpdating = True
' This label is reached on both success and error. The new workbook is closed unsaved because any
' save has already happened, and focus goes back to the source workbook.
bye1:
        If Not w Is Nothing Then w.Close(False)
        If Not taqq Is Nothing Then taqq.Activate()
        If Err.Number <> 0 Then
            Msgboxa(Err.Description, 1)
        Else
            Msgboxa("导出完成", 1)
        End If
    End Sub
    '批量导出表格中图片
    Public Sub m批量导出表格中图片()
        Dim sht As Object
        Dim shtPath As String
        Dim shp

        sht = xlApp.ActiveSheet
        shtPath = xlApp.ActiveWorkbook.Path '当前工作薄路径
        ' An unsaved workbook has an empty Path, so images then go to c:.
        If shtPath = "" Then
            shtPath = "c:"
        End If
        Dim lngmnu As Integer, okn As Integer
        On Error Resume Next
        If MsgBox("是否导出当前工作表中的所有图片,会自动导在当前表格所在文件夹下", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "批量导出图片") = vbYes Then
            xlApp.ScreenUpdating = False
            xlApp.DisplayAlerts = False

            ' Each shape is copied into a temporary chart the size of the shape, exported as a
            ' numbered jpg, and the chart is deleted. Because of Resume Next, a failure only
            ' leaves okn uncounted, so file numbers can have gaps.
            For Each shp In sht.Shapes
                Dim cht

                lngmnu = lngmnu + 1
                Err.Clear()
                shp.Copy()
                cht = sht.ChartObjects.Add(0, 0, shp.Width, shp.Height)
                With cht.Chart
                    .Parent.Select()
                    .Paste()
                    .Export(shtPath & "\" & lngmnu & ".jpg")
                    .Parent.Delete()
                End With
                If Err.Number = 0 Then okn = okn + 1
            Next
            xlApp.ScreenUpdating = True
            xlApp.DisplayAlerts = True
            Msgboxa("导出完成，共导出" & okn & "张图片", 1)
            OpenFolder(shtPath)

        End If

    End Sub
    '保存剪贴板为图片
    Public Sub m保存剪贴板为图片()
        Dim tmps As String, SaveName As String

        On Error GoTo err1
        Dim frm As New TmpForm
        Dim myShareDataObject As System.Windows.Forms.IDataObject
        myShareDataObject = System.Windows.Forms.Clipboard.GetDataObject()
        ' Only a bitmap on the clipboard is accepted; it is shown through TmpForm's PictureBox and
        ' saved as JPEG to the chosen name.
        If myShareDataObject.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
            tmps = xlApp.ActiveSheet.Name
            SaveName = xlApp.GetSaveAsFilename(tmps, "图片文件 (*.jpg),*.jpg") & ""
            If SaveName = "False" Then Exit Sub
            With frm
                .PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
                .PictureBox1.Image = CType(myShareDataObject.GetData(System.Windows.Forms.DataFormats.Bitmap), System.Drawing.Bitmap)
                .PictureBox1.Image.Save(SaveName, ImageFormat.Jpeg)
            End With
            Msgboxa("保存完成", 1)
        Else
            Msgboxa("剪贴板中没有复制图片样式", 1)
        End If
        Exit Sub
err1:
        Msgboxa(Err.Description, 1)
    End Sub
    '查看其他工作表相同位置内容
    Public Sub m查看其他工作表相同位置内容()
        On Error GoTo err1
        Dim s As String, s1 As String, str As String, bs As String
        Dim rng As Object
        Dim shts
        Dim sname As String

        rng = xlApp.Selection
        If rng.areas.count > 1 Then
            Msgboxa("该功能不能对多重选区进行操作", 1)
            Exit Sub
        End If
        ' The limit is 400 cells, checked after the single-area test.
        If rng.count > 400 Then
            Msgboxa("该功能一次选取最多不能超过400个单元格", 1)
            Exit Sub
        End If
        bs = rng.address
        rng.Copy()
        str = System.Windows.Forms.Clipboard.GetText()
        xlApp.CutCopyMode = False
        s = xlApp.ActiveSheet.name
        s1 = s & " 当前选区【" & bs & "】----------------------------" & vbCrLf & str
        ' Every other sheet's copy of the same address is read back as clipboard text and appended
        ' under a header, and the sheet named s is skipped. The clipboard is cleared first so a
        ' failed copy cannot repeat the previous sheet's text.
        For Each shts In xlApp.Sheets
            sname = shts.name
            If sname <> s Then
                System.Windows.Forms.Clipboard.Clear()
                str = "" '清空变量内容
                rng = shts.Range(bs)
                rng.Copy()
                str = System.Windows.Forms.Clipboard.GetText()
                xlApp.CutCopyMode = False
                s1 = s1 & vbCrLf & "工作表：【" & sname & "】--------------------------------------------" & vbCrLf & str
            End If
        Next

        Dim fn As String
        fn = GetToolsPath() & "\tmp.txt"
        ' The report is written to tmp.txt in the tools folder, overwriting that file, and is then
        ' passed to OpenFolder.
        WriteTxt(s1, fn, (OpenMode.Output))
        OpenFolder(fn)


        Exit Sub
err1:
        MsgBox(Err.Description)

    End Sub
    '~二维表转一维表
    Public Sub m二维表转一维表()
        On Error GoTo err1
        Dim myrng As Object, i As Long, j As Integer, ii As Long, jj As Integer
        Dim arr
        Dim ff(0, 0)
        myrng = new_Share.GetSelectToRng(Nothing)
        If myrng Is Nothing Then
            Msgboxa("选定单元格中没有内容", 1): Exit Sub
        End If
        ' A single selected cell is replaced by the range from new_Share.GetUsedToRng.
        If myrng.count = 1 Then myrng = new_Share.GetUsedToRng(Nothing)
        arr = myrng.value
        ii = UBound(arr, 1)
        jj = UBound(arr, 2)
        ' Row 1 holds column headers and column 1 holds row headers. For a 3×4 table, i runs 2..3
        ' and j runs 2..4, so n ends at 6 rows of row header, column header and value. ff is sized
        ' ii*jj, which is larger than needed, and only n rows are written.
        ReDim ff(ii * jj, 2)
        Dim n As Long
        For i = 2 To ii
            For j = 2 To jj
                n = n + 1
                ff(n - 1, 0) = arr(i, 1)
                ff(n - 1, 1) = arr(1, j)
                ff(n - 1, 2) = arr(i, j)
            Next
        Next
        xlApp.ScreenUpdating = False
        xlApp.Workbooks.Add()
        xlApp.Range("A1:c1").Value = New String() {"标题1", "标题2", "标题3"}
        ' If the table has only one row or column, n stays 0, and the resulting Resize error is
        ' caught at err1.
        xlApp.Range("a2").Resize(n, 3).Value = ff
        With xlApp.Cells
            .EntireColumn.AutoFit()     '自动调节列宽
            .WrapText = True          '满屏换行
            .EntireRow.AutoFit()       '自动调节行高
        End With
        xlApp.ScreenUpdating = True
        Msgboxa("转换完成", 1)
        Exit Sub
err1:
        MsgBox(Err.Description)
    End Sub
    '计算单元格中表达式
    Public Sub m计算单元格中表达式()
        On Error GoTo err1
        Dim myrng, rng As Object, myformula As String, result As Double, n As Long
        myrng = new_Share.GetSelectToRng(Nothing)
        If myrng Is Nothing Then
            Msgboxa("选定单元格中没有内容", 1)
            Exit Sub
        End If
        ' SaveToXmlRng receives the range before any value is overwritten, and SetOnUndo is called
        ' after the loop.
        SaveToXmlRng(myrng)
        For Each rng In myrng
            ' Only string values are treated as expressions. A leading = is stripped, so "=1+2" is
            ' passed to EEVAL as "1+2" and 3 is written back. A result of -9999 leaves the cell
            ' untouched and is not counted.
            myformula = If(TypeOf rng.Value Is String, CStr(rng.Value), "")
            If Not myformula = "" Then
                result = EEVAL(If(myformula.StartsWith("="), myformula.Substring(1), myformula))
                If Not result = -9999 Then rng.value = result : n = n + 1
            End If
        Next
        If n = 0 Then
            Msgboxa("选定范围中未找到带表达式的单元格", 1)
        Else
            Msgboxa("共对" & n & "个单元格的表达式进行计算", 1)
        End If
        SetOnUndo()
        Exit Sub
err1:
        Msgboxa(Err.Description, 1)
    End Sub
End Class
