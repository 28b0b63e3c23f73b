' Provides Excel commands that clean cell contents, delete sheets or shapes, and export the
' selection, sheets or pictures to files. The two cell-cleaning commands get their range from
' new_Share.GetSelectToRng, call SaveToXmlRng before any cell is written and SetOnUndo after the
' loop, so undo data always reflects the cells before the change. Commands share the M_Main.xlApp
' instance, turning ScreenUpdating and DisplayAlerts off while they work and back on at the end.
' Export commands ask for a path with GetSaveAsFilename, which returns the text "False" on cancel,
' so each one compares against that string.
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop


Partial Public Class ToolMoudle

    Sub m删除不可见字符() '删除特定格式
        On Error GoTo Err_Handle

        Dim v, tmp_str, regexStr As String
        Dim rng, rng2 As Object
        Dim N As Integer


        Dim arr
        ' "\r" here is a literal backslash and r, which the regex reads as carriage return, while
        ' the other entries are raw characters; joined with "|" they form one alternation, so any
        ' LF, CR, tab, zero-width space, non-breaking space or Chr(30) matches.
        arr = New String() {"\r", ChrW(8203), Chr(30), ChrW(160), Chr(9)} '常见的不可见字符【换行 0位宽空格，非空格的空格，Tab制表符】 
        regexStr = "\n|\r|\t|" & Join(arr, "|")

        M_Main.xlApp.ScreenUpdating = False

        ' Nothing means the selection holds no content, and the command stops before any undo data
        ' is saved.
        rng2 = new_Share.GetSelectToRng(Nothing)


        If rng2 Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If


        SaveToXmlRng(rng2) '保存数据，用于撤消


        For Each rng In rng2

            tmp_str = rng.Value
            If Len(tmp_str) > 0 Then
                If Reg.RegexTest(tmp_str, regexStr) Then
                    v = Reg.RegexReplace(tmp_str, regexStr, "")
                    ' Like "###########*" matches a result that starts with at least 11 digits.
                    ' For example, "12345678901" is written as "'12345678901" so Excel keeps it as
                    ' text rather than converting it to a number.
                    If v Like "###########*" Then  '把长数字文本，转换为文本。
                        rng.Value = "'" & v
                    Else
                        rng.Value = v
                    End If
                    N = N + 1
                End If
            Else '处理日期数据
                ' Only an empty-text cell that CountA also sees as empty is rewritten with "" and
                ' counted. A zero-length cell that CountA counts is left alone.
                If M_Main.xlApp.WorksheetFunction.CountA(rng) = 0 Then   '先判断这个长度为0的单元格是不是有内容，有些情况下是有内容的，但不是字符
                    rng.Value = ""
                    N = N + 1
                End If
            End If
        Next


        ' N counts changed cells, not removed characters.
        Msgboxa("当前选定范围【" & M_Main.xlApp.Selection.Address & "】的不可见字符已删除，共删除" & N & "条记录", 1)
        M_Main.xlApp.ScreenUpdating = True
        SetOnUndo()
        Exit Sub
Err_Handle:
        M_Main.xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)

    End Sub



    Sub m删除单元格中重复内容()
        On Error GoTo Err_Handle

        Dim arr As Object
        Dim N As Integer
        Dim regexStr, tmp_v, tmp_str, v As String
        Dim rng, rng2 As Object
        Dim D As Object


        ' One dictionary is reused for every cell. Its keys keep first-seen order, so the first
        ' occurrence of each item survives.
        D = CreateObject("scripting.dictionary", "")
        tmp_v = InputBox("请输入单元格中的分割符，用来识别重复的。默认是以下几个符号【;,、，；】，如果不是这些请手动输入", "删除单元格中重复内容", ";,、，；") & "" '一般常见的分隔符;,、，； 

        ' InputBox returns an empty string when cancelled.
        If tmp_v = "" Or tmp_v = "False" Then
            Exit Sub
        End If

        ' The hyphen is escaped so it stays a literal inside the negated class instead of forming
        ' a range. With the default input, each match is one run of text between separators.
        regexStr = "[^" & Replace(tmp_v, "-", "\-") & "]+"



        rng2 = new_Share.GetSelectToRng(Nothing)  '先获取范围，以便判断

        If rng2 Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If

        M_Main.xlApp.ScreenUpdating = False

        SaveToXmlRng(rng2)

        For Each rng In rng2
            tmp_str = rng.Value
            If Len(tmp_str) > 0 Then
                ' Matches come back joined by vbTab and are split again into items. For example,
                ' "a;b;a" gives "a", "b" and "a", and the cell becomes "a、b".
                v = Reg.RegexMatch(tmp_str, regexStr, vbTab)
                If v <> "" Then
                    arr = Split(v, vbTab)
                    D.RemoveAll()
                    For N = 0 To UBound(arr)
                        D(arr(N)) = 0
                    Next
                    ' The output always uses "、", whatever separators the cell had before.
                    If D.Count > 0 Then rng.Value = Join(D.keys, "、")

                End If
            End If

        Next
        M_Main.xlApp.ScreenUpdating = True
        Msgboxa("选定单元格中重复的内容删除完成", 1)
        SetOnUndo()
        Exit Sub

Err_Handle:
        Msgboxa(Err.Description, 1)

    End Sub


    Sub m删除未选定的工作表()
        Dim rng, D, b

        ' Names of the selected sheets are used as a lookup set, so every sheet not in it is
        ' deleted.
        D = CreateObject("scripting.dictionary", "")


        b = MsgBox("是否删除其他未选定的工作表", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = vbYes
        If b Then

            For Each rng In M_Main.xlApp.ActiveWindow.SelectedSheets
                D(rng.Name) = 0
            Next


            M_Main.xlApp.ScreenUpdating = False
            ' DisplayAlerts is off so each Delete runs without a confirmation prompt.
            M_Main.xlApp.DisplayAlerts = False
            For Each rng In M_Main.xlApp.ActiveWorkbook.Sheets
                b = (D.exists(rng.Name))
                If b = False Then
                    rng.Visible = True  '有些工作表如果不可见，得先设置为可见，才能删除，否则会报错"不能删除此工作簿可能是索引"
                    rng.Delete
                End If
            Next
            M_Main.xlApp.DisplayAlerts = True
            M_Main.xlApp.ScreenUpdating = True

            Msgboxa("删除完成", 1)
        End If

    End Sub

    Sub m快速删除选定范围中的对象()
        On Error GoTo Err_Handle

        Dim N As Integer
        Dim selPic As Object
        For Each selPic In M_Main.xlApp.ActiveSheet.Shapes
            ' A shape is deleted when its top-left cell lies in the selection, even if the rest of
            ' the shape lies outside it.
            If M_Main.xlApp.Intersect(selPic.TopLeftCell, M_Main.xlApp.Selection) IsNot Nothing Then
                N = N + 1
                selPic.Delete
            End If
        Next

        Msgboxa("删除完成,在选定范围中共删除 " & N & "个图片\图形", 1)
        Exit Sub
Err_Handle:
        Msgboxa(Err.Description, 1)
    End Sub

    Public Sub m插入表格到多个工作薄中()
        On Error GoTo Err_Handle

        Dim path, fl As String
        Dim bk As Object
        Dim selShts As Object


        path = getFolderPath("目标表格所在文件夹")
        If path = "" Then Exit Sub
        selShts = M_Main.xlApp.ActiveWindow.SelectedSheets  '先把当前选定的单元格存起，要不打开工作薄就是另一个选定了

        ' "*.xls*" matches xls, xlsx and xlsm files. Calling Dir with no argument later returns
        ' the next match, and "" ends the loop.
        fl = Dir(path & "\*.xls*", vbNormal)
        M_Main.xlApp.StatusBar = "正在插入表格，请稍等..."
        M_Main.xlApp.ScreenUpdating = False

        While fl <> ""
            bk = M_Main.xlApp.Workbooks.Open(path & "\" & fl) '打开前后也可以处理其它事件
            ' The captured sheets are appended after the last sheet of each opened workbook.
            selShts.Copy(after:=bk.Sheets(bk.Sheets.Count))
            bk.Save
            bk.Close(False)
            bk = Nothing
            fl = Dir
        End While
        M_Main.xlApp.StatusBar = False
        M_Main.xlApp.ScreenUpdating = True
        Msgboxa("表格批量插入完成", 1)
        Exit Sub

Err_Handle:
        M_Main.xlApp.StatusBar = False
        M_Main.xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
        ' On error, a workbook that is still open is closed without saving.
        If bk IsNot Nothing Then bk.Close(False)
    End Sub

    Sub m导出选区为Txt()
        Dim tmpText, outText As String
        Dim newPath, newFileName As String '要保存的新文件名
        Dim curSheetName As String
        Dim rng, selRng As Object


        ' With a single cell selected, the whole used range is exported instead.
        If M_Main.xlApp.Selection.count = 1 Then '如果只单元格，就导出整个表了。
            selRng = new_Share.GetUsedToRng(Nothing)
        Else
            selRng = new_Share.GetSelectToRng(Nothing)
        End If

        If selRng Is Nothing Then
            Msgboxa("选定范围没有数据", 1)
            Exit Sub
        End If

        '获取新文件的保存路径
        curSheetName = M_Main.xlApp.WorksheetFunction.Text(Now, "yymmddhhmmss")
        newPath = M_Main.xlApp.GetSaveAsFilename(curSheetName, "文本文档 (*.txt),*.txt") & ""
        If newPath = "False" Then Exit Sub
        newFileName = newPath

        ' Each area of a multi-area range is copied on its own. Excel puts tab-separated text on
        ' the clipboard, and the areas are joined by CRLF.
        For Each rng In selRng.areas
            rng.Copy
            tmpText = System.Windows.Forms.Clipboard.GetText() '获取选区内容
            M_Main.xlApp.CutCopyMode = False
            If outText = "" Then
                outText = tmpText
            Else
                outText = outText & vbCrLf & tmpText
            End If
        Next

        WriteTxt(outText, newFileName, OpenMode.Output) 'Output 把OpenMode里的 output属性全部写入文本中

        Msgboxa("导出完成", 1)

    End Sub


    Sub m导出选区为图片()

        On Error GoTo Err_Handle

        Dim newFileName, CurSheetName As String
        Dim frmTmp As TmpForm
        Dim iData As System.Windows.Forms.IDataObject
        Dim selRngWidth, selRngHeight As Integer

        selRngWidth = M_Main.xlApp.Selection.Width
        selRngHeight = M_Main.xlApp.Selection.Height

        ' The copy is made before the save dialog opens, and the clipboard is read after it
        ' closes.
        M_Main.xlApp.Selection.copy

        CurSheetName = M_Main.xlApp.ActiveSheet.Name

        newFileName = M_Main.xlApp.GetSaveAsFilename(CurSheetName, "图片文件 (*.jpg),*.jpg") & "" '获取另存为文件名
        If newFileName = "False" Then Exit Sub
        frmTmp = New TmpForm

        iData = System.Windows.Forms.Clipboard.GetDataObject()
        ' If the clipboard has no bitmap, nothing is saved and no message appears.
        If (iData.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap)) Then
            With frmTmp
                ' With AutoSize, setting Image resizes the box to the bitmap, so the saved JPEG
                ' has the bitmap's own size.
                .PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
                .PictureBox1.Height = selRngHeight
                .PictureBox1.Width = selRngWidth
                .PictureBox1.Image = CType(iData.GetData(System.Windows.Forms.DataFormats.Bitmap), System.Drawing.Bitmap)
                .PictureBox1.Image.Save(newFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End With
            M_Main.xlApp.CutCopyMode = False
            Msgboxa("保存完成", 1)
        End If


        Exit Sub


Err_Handle:
        Msgboxa(Err.Description, 1)
    End Sub

    Sub m导出选定工作表为工作薄()

        On Error GoTo Err_Handle

        Dim newPath, msgStr As String
        Dim newBk As Object

        msgStr = M_Main.xlApp.ActiveSheet.Name  '默认取第一个表，
        If M_Main.xlApp.ActiveWindow.SelectedSheets.Count > 1 Then

            msgStr = msgStr & "等多个表"
            If MsgBox("点【是】即每个表格为一个工作薄，点【否】即把选定的表格导到一个工作薄中", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示您") = vbYes Then
                导出为单独工作薄()
                Exit Sub
            End If

        End If

        newPath = M_Main.xlApp.GetSaveAsFilename(msgStr, "Microsoft Excel Files (*.xls),*.xls") & ""

        If newPath = "False" Then Exit Sub


        M_Main.xlApp.ScreenUpdating = False
        ' Copy with no arguments places the selected sheets in a new workbook, which becomes the
        ' active one.
        M_Main.xlApp.ActiveWindow.SelectedSheets.Copy() '选择选中的各个工作表
        newBk = M_Main.xlApp.ActiveWorkbook

        M_Main.xlApp.DisplayAlerts = False
        '调整版本号--Excel 2003，11.0，Excel 2007，12.0，Excel 2010，14.0，Excel 2013 15.0. 默认参数56，是指excel2003 的文件格式为xls，但可能是2003以上版本。即该参数作用是处理低版本打不开高版本文件问题。默认是56，即保存成低版本的xls
        '参数默认值56，可以确保兼容03，和03以上版本，但在Excel2007以上版本中可能不兼容，必须设置为51才行【xlOpenXMLWorkbook】即xlsx格式
        If M_Main.xlApp.Version = "11.0" Then
            M_Main.xlApp.ActiveWorkbook.SaveAs(newPath)
        Else
            ' Format 56 is the xls format, so the saved content matches the .xls filter offered
            ' above. On version "11.0", SaveAs uses its default format.
            M_Main.xlApp.ActiveWorkbook.SaveAs(newPath, 56)  '默认参数56，默认是保存成Excel03兼容格式的，03及以上均可打开，但在Excel2007及以上版本中可能不兼容，要么设置51兼容07格式。
        End If

        ' Closes the new workbook; the source workbook stays open.
        M_Main.xlApp.ActiveWorkbook.Close
        newBk = Nothing


        M_Main.xlApp.DisplayAlerts = True
        M_Main.xlApp.ScreenUpdating = True

        Msgboxa("工作表导出成功", 1)
        Exit Sub

Err_Handle:
        M_Main.xlApp.DisplayAlerts = True
        M_Main.xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
        ' On error, the new workbook is closed without saving.
        If newBk IsNot Nothing Then newBk.Close(False)
    End Sub


End Class
