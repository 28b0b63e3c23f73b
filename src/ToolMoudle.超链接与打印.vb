' Works on the user's current selection in Excel, through M_Main.xlApp, to handle hyperlinks and
' to set up printing. One group of methods pulls link addresses out of cells, builds links from
' cell text or from files found in a chosen folder, and downloads the listed URLs through
' DownLink. Another sets up page layout for the active sheet and rescales its column widths, using
' LeiKuan for the total width. Each method gets its cells from new_Share.GetSelectToRng and stops
' with a message when that returns Nothing. The methods that edit cells call SaveToXmlRng before
' the changes and SetOnUndo after them.
Partial Public Class ToolMoudle

#Region "提取复制超链接"
    Public Sub m提取单元格中超链接()
        On Error GoTo err_

        Dim tRng As Object
        Dim i As Object
        Dim tCount As Long
        Dim msec As Object
        Dim tArr(,) As Object
        tArr = New Object(0, 0) {}
        tRng = Me.new_Share.GetSelectToRng(Nothing)
        If tRng Is Nothing Then
            M_Main.Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If

        ' Cancel returns vbCancel, which no Case matches, so nothing changes and screen updating
        ' is simply turned back on.
        msec = MsgBox("提取的超链接是否替换原有内容" & vbLf & "【是】替换,【否】存放到新表", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Information, "提取单元格中超链接")
        M_Main.xlApp.ScreenUpdating = False
        Select Case msec
            Case vbYes
                For Each i In tRng
                    With i
                        If .Hyperlinks.Count > 0 Then
                            tCount = tCount + 1
                            ' Only the first hyperlink of a cell is read, and the cell's value is
                            ' overwritten with its address.
                            .Value = .Hyperlinks(1).Address
                        End If
                    End With
                Next
                If tCount > 0 Then
                    M_Main.Msgboxa("提取完成，共提取了" & tCount & "条超链接", 1)
                Else
                    M_Main.Msgboxa("选定范围中没有超链接", 1)
                End If
            Case vbNo
                ReDim tArr(tRng.count, 1)
                For Each i In tRng
                    With i
                        If .Hyperlinks.Count > 0 Then
                            tCount = tCount + 1
                            tArr(tCount - 1, 0) = .Value
                            tArr(tCount - 1, 1) = .Hyperlinks(1).Address
                        End If
                    End With
                Next
                If tCount > 0 Then
                    M_Main.xlApp.Workbooks.Add()
                    ' After Workbooks.Add the new workbook is active, so Range refers to its first
                    ' sheet.
                    With M_Main.xlApp.Range("A1:b1")
                        .Value = New String() {"单元格内容", "超链接"}
                        .Font.Bold = True
                    End With
                    M_Main.xlApp.Range("A2").Resize(tCount, 2).Value = tArr
                    M_Main.xlApp.Cells.EntireColumn.AutoFit()
                    M_Main.Msgboxa("提取完成，共提取了" & tCount & "条超链接", 1)
                Else
                    M_Main.Msgboxa("选定范围中没有超链接", 1)
                End If
        End Select
        M_Main.xlApp.ScreenUpdating = True
        Exit Sub
err_:
        M_Main.xlApp.ScreenUpdating = True
        M_Main.Msgboxa(Err.Description, 1)
    End Sub

    Public Sub m根据单元格内容添加超链接()
        Dim tRng As Object, tFilePath As String, tCount As Long, i As Object, tStr As String, tFile As String, tFileName As Object
        tRng = Me.new_Share.GetSelectToRng(Nothing)
        If tRng Is Nothing Then
            M_Main.Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If
        tFilePath = M_Main.getFolderPath("请选择文件夹")
        If tFilePath = "" Then Exit Sub
        ' The range is passed to SaveToXmlRng before any hyperlink is added, and SetOnUndo is
        ' called only after the loop finishes.
        M_Main.SaveToXmlRng(tRng)
        For Each i In tRng
            With i
                tStr = .Text
                If tStr <> "" Then
                    ' Dir matches files and folders whose names begin with the cell text followed
                    ' by a dot, such as "report.pdf" for "report". Only the first match it returns
                    ' is linked.
                    tFile = Dir(tFilePath & "\" & tStr & ".*", vbDirectory)
                    If tFile <> "" Then
                        tCount = tCount + 1
                        M_Main.xlApp.ActiveSheet.Hyperlinks.Add(Anchor:=i, Address:=tFilePath & "\" & tFile, TextToDisplay:=tStr)
                    End If
                End If
            End With
        Next
        M_Main.SetOnUndo()
        If tCount > 0 Then
            M_Main.Msgboxa("添加完成,共添加了" & tCount & "条超链接", 1)
        Else
            M_Main.Msgboxa("在给的文件夹路径中未找到指定内容的文件,没法添加超链接", 1)
        End If
    End Sub

    Public Sub m批量转换成超链接()
        On Error GoTo myerr
        Dim tRng As Object, i As Object
        tRng = Me.new_Share.GetSelectToRng(Nothing)
        If tRng Is Nothing Then
            M_Main.Msgboxa("选定范围没有内容", 1)
            Exit Sub
        End If
        M_Main.xlApp.ScreenUpdating = False
        M_Main.SaveToXmlRng(tRng)
        For Each i In tRng
            With i
                ' Cells that already hold a link, and empty cells, are left alone. Any other value
                ' becomes its own address, whether or not it is a real URL.
                If .Hyperlinks.Count = 0 And CStr(.Value) <> "" Then
                    .Hyperlinks.Add(i, .Value)
                End If
            End With
        Next
        M_Main.Msgboxa("转换完成,该功能是直接把单元格内容转成超链接，如果内容本身不是链接的形式，转换后无效。", 1)
        M_Main.xlApp.ScreenUpdating = True
        M_Main.SetOnUndo()
        Exit Sub
myerr:
        M_Main.xlApp.ScreenUpdating = True
        M_Main.Msgboxa(Err.Description, 1)
    End Sub

    Public Sub m批量下载链接()
        Dim DLink As New DownLink
        Dim ArrLink, j
        Dim FolderPath As String
        Dim Sp As Object
        Dim i As Integer, m As Integer, n As Integer
        Dim tRng As Object
        Dim StrURL As String, tempFile As String
        Dim o As Object
        Dim tArr, tArr2(0)
        Dim DicFailed, DicLink
        DicFailed = CreateObject("scripting.dictionary")
        DicLink = CreateObject("scripting.dictionary")

        tRng = Me.new_Share.GetSelectToRng(Nothing)
        If tRng Is Nothing Then
            M_Main.Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        Else
            ' The download loop reads values, not hyperlinks, so a cell whose text differs from
            ' its link target uses the text.
            ArrLink = tRng.value
            FolderPath = M_Main.getFolderPath("请选择下载的文件保存位置")
            If FolderPath = "" Then
                Exit Sub
            End If
        End If
        For Each Sp In ArrLink
            StrURL = Trim(Sp)
            ' A value counts as a link only if it contains a "/". A blank cell trims to "", fails
            ' this test and is recorded as an empty failed entry.
            If DicLink.exists(StrURL) = False And StrURL Like "*/*" Then
                DicLink(StrURL) = 0
                tArr = Split(Split(Split(StrURL, "?")(0), "#")(0).TrimEnd("/"c), "/")
                ' The saved file name is the last part of the path without any query, so
                ' "a/b/c.pdf?x=1" is saved as "c.pdf".
                tempFile = tArr(UBound(tArr))
                If DLink.DownLoadFiles(StrURL, FolderPath & "\" & tempFile) = False Then
                    ' A repeated link is tried and counted once, but n counts a value without "/"
                    ' every time it appears. The header count can therefore be larger than the
                    ' number of listed rows.
                    DicFailed(StrURL) = 0
                    n = n + 1
                Else
                    m = m + 1
                End If
            ElseIf DicLink.exists(StrURL) = False Then
                DicFailed(StrURL) = 0
                n = n + 1
            End If
            ' i counts every value looked at, blanks and repeats included, so the status bar's
            ' running count moves toward the cell count shown beside it.
            i = i + 1
            M_Main.xlApp.StatusBar = "正在下载，请稍等，共" & tRng.count & "个 ，已下载" & i & "个"
        Next
        M_Main.xlApp.StatusBar = False

        ' i is zero only when the selection gave no values to loop over.
        If i = 0 Then
            M_Main.Msgboxa("选完单元格中没有链接地址,无法下载", 1)
            Exit Sub
        End If
        If n = 0 Then
            M_Main.Msgboxa("全部下载完成", 1)
        Else
            M_Main.Msgboxa("下载完成 成功:" & m & " 失败:" & n & " 以下是下载失败的文件", 1)
            M_Main.xlApp.Workbooks.Add()
            M_Main.xlApp.Range("a1").Value = "(去重后)下载失败文件，共　" & n
            ' Transpose turns the one-dimensional array of keys into a column, and Resize sizes
            ' the target to one row per distinct failed entry.
            M_Main.xlApp.Range("a2").Resize(DicFailed.count).Value = M_Main.xlApp.worksheetfunction.Transpose(DicFailed.keys)
        End If
        ' The folder is opened on every path that gets this far, whether or not any download
        ' failed.
        M_Main.OpenFolder(FolderPath)
    End Sub
#End Region
#Region "快速设置打印格式"
    Public Sub m快速设置打印格式()
        On Error GoTo err_
        Dim minMar As Single, maxMar As Single
        Dim tFileName As String
        Dim i As Integer
        Dim tArr(0)
        Dim tMar, j As Integer
        Dim tWidth As Single
        Dim ta
        Dim tOneWid As Single
        Dim tSng As Single, iMax As Single
        Dim tMax As Integer
        tMax = CInt(Me.new_Share.getMaxC(Nothing))
        ' The total of the current column widths, in Excel's character units, picks the layout.
        ' Above 120 the page is landscape and columns are scaled to a total of 122; otherwise it
        ' is portrait with a total of 88.
        tWidth = LeiKuan(M_Main.xlApp.Range("A1").Resize(, tMax))
        If tWidth > 120 Then
            maxMar = 122
        Else
            maxMar = 88
        End If
        M_Main.xlApp.ScreenUpdating = False
        ' Clearing the print area lets the whole used sheet print instead of a range set earlier.
        M_Main.xlApp.ActiveSheet.PageSetup.PrintArea = ""

        ' ".xlsx" is removed before ".xls". In the other order, "data.xlsx" would become "datax".
        tFileName = Replace(Replace(M_Main.xlApp.ActiveWorkbook.Name, ".xlsx", ""), ".xls", "")
        With M_Main.xlApp.ActiveSheet.PageSetup
            ' Row 1 repeats at the top of every page. In the footer, &P and &N are Excel's codes
            ' for the current page and the page count.
            .PrintTitleRows = "$1:$1"
            .LeftHeader = ""
            .CenterHeader = tFileName
            .RightHeader = ""
            .LeftFooter = ""
            .CenterFooter = ""
            .RightFooter = "第 &P 页，共 &N 页"
            .LeftMargin = 14.1732283464567
            .RightMargin = 14.1732283464567
            .TopMargin = 28
            .BottomMargin = 28
            .HeaderMargin = 8.50393700787402
            .FooterMargin = 8.50393700787402
            .CenterHorizontally = True
            If tWidth > 120 Then
                .Orientation = 2
            Else
                .Orientation = 1
            End If
        End With
        ReDim tArr(tMax - 1)
        ' Each column keeps its share of the total width. For example, widths 10 and 30 (total 40,
        ' portrait) become 22 and 66 out of 88.
        For j = 0 To tMax - 1
            tSng = M_Main.xlApp.Cells(1, j + 1).ColumnWidth
            If iMax < tSng Then
                iMax = tSng
                i = j + 1
            End If
            tOneWid = tSng / tWidth
            tArr(j) = tOneWid * maxMar
            minMar = minMar + tArr(j)
        Next

        For j = 1 To tMax
            M_Main.xlApp.Columns(j).ColumnWidth = tArr(j - 1)
        Next
        ' Whatever separates the sum of the scaled widths from the target is added to the widest
        ' column, so the total matches maxMar.
        M_Main.xlApp.Cells(1, i).ColumnWidth = M_Main.xlApp.Cells(1, i).ColumnWidth + (maxMar - minMar)

        With M_Main.xlApp.Cells
            ' Columns may now be narrower, so text wraps and rows grow taller instead of the text
            ' being cut off.
            .wraptext = True
            .entirerow.autofit()
        End With
        M_Main.Msgboxa("打印格式都设置好了,如果列宽不太满意，对着那虚线，稍稍调一下列宽就可以直接打印了。只要数据不要超出虚线即可。", 1)
        M_Main.xlApp.ScreenUpdating = True
        Exit Sub
err_:
        M_Main.xlApp.ScreenUpdating = True
        M_Main.Msgboxa(Err.Description, 1)
    End Sub

    Public Function LeiKuan(ByVal mRng) As Single
        Dim i As Integer, mMax As Integer
        Dim mcolumn As Object
        mMax = mRng.Columns.count
        ' Resizing to the range's own column count gives back the same cells. Iterating over a
        ' one-row range adds up the width of each column once.
        For Each mcolumn In mRng.Resize(, mMax)
            LeiKuan = LeiKuan + mcolumn.ColumnWidth
        Next
    End Function


#End Region


End Class
