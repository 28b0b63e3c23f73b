''' <summary>
''' Copies the print and page setup of the active worksheet onto other worksheets, either on chosen
''' sheets of an open workbook or on every sheet of workbooks picked from disk. Both paths follow
''' the same order: GetActiveSheetPageSetup first captures the source settings into the form's
''' fields, then 应用到工作表 writes them to each target sheet. Only settings whose matching *_Chk box is
''' ticked are written. The four group checkboxes tick or clear a whole group of those boxes through
''' 选择. The sheet list is rebuilt from the workbook picked in BookList_Com, and it leaves out the
''' active sheet itself.
''' </summary>
Public Class 应用页面设置到其他表

    '******定义过程级变量 
    Private new_Share As New M_Share

    ''' <summary>
    ''' These fields hold the captured source values between GetActiveSheetPageSetup and each call
    ''' of 应用到工作表. They are typed Object because they are read from late-bound PageSetup properties
    ''' and written back unchanged.
    ''' </summary>
    Private PrintTitleRows As Object
    Private PrintTitleColumns As Object
    Private PrintArea As Object
    Private LeftHeader As Object
    Private CenterHeader As Object
    Private RightHeader As Object
    Private LeftFooter As Object
    Private CenterFooter As Object
    Private RightFooter As Object
    Private LeftMargin As Object
    Private RightMargin As Object
    Private TopMargin As Object
    Private BottomMargin As Object
    Private HeaderMargin As Object
    Private FooterMargin As Object
    Private PrintHeadings As Object
    Private PrintGridlines As Object
    Private PrintComments As Object
    Private PrintQuality As Object
    Private CenterHorizontally As Object
    Private CenterVertically As Object
    Private Orientation As Object
    Private Draft As Object
    Private PaperSize As Object
    Private FirstPageNumber As Object
    Private Order As Object
    Private BlackAndWhite As Object
    Private Zoom As Object
    Private PrintErrors As Object
    Private OddAndEvenPagesHeaderFooter As Object
    Private DifferentFirstPageHeaderFooter As Object
    Private ScaleWithDocHeaderFooter As Object
    Private AlignMarginsHeaderFooter As Object

    ''' <summary>
    ''' Holds one column width per column, zero-based, so column n is stored at index n-1. It starts
    ''' with one element and is resized when widths are captured.
    ''' </summary>
    Private ColumnsWidthArr(0) As Object
    Private MaxC As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty list and a list with nothing ticked are reported separately, and both stop
        ' before any settings are read.
        If Sht_ListView.Items.Count = 0 Then
            Msgboxa("工作表列表中没有其他表格", 1)
            Exit Sub
        End If
        If Sht_ListView.CheckedItems.Count = 0 Then
            Msgboxa("未选择需要处理的表格", 1)
            Exit Sub
        End If

        ' The source is captured once, before the loop, so every target sheet gets the same
        ' values.
        GetActiveSheetPageSetup() '调用函数 获取当前表格的页面设置

        Dim tBookName As String = BookList_Com.Text
        With Sht_ListView
            For i As Integer = 0 To Sht_ListView.Items.Count - 1
                If .Items(i).Checked Then
                    ' The sheet is looked up by the list item's text in the workbook currently
                    ' named in the combo box, not in the active workbook.
                    Dim tOtherSheet As Object = xlApp.Workbooks(tBookName).Sheets(.Items(i).Text) '引用其他工作表
                    应用到工作表(OtherSheet:=tOtherSheet)
                End If
            Next
        End With

        Msgboxa("当前表格的页面设置，已应用选定工作表中", 1)
    End Sub

    Private Sub 应用页面设置到其他表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        ' The ListView columns must exist before the combo box below fills the list.
        InitializationListView() '初始化 工作表Listview

        '初始化工作薄组合框
        With BookList_Com
            .Items.AddRange(Split(new_Share.GetBooksNameToStr, vbLf)) '取 工作薄列表，
            ' With DropDownList style, assigning Text below can only select an existing entry.
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' Selecting the active workbook's entry changes SelectedIndex, which raises
            ' SelectedIndexChanged and loads that workbook's sheets into the list.
            .Text = xlApp.ActiveWorkbook.Name
        End With

        ' Setting these to True raises CheckedChanged if they were unchecked, and each handler
        ' then ticks every *_Chk box in its group.
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = True
        CheckBox4.Checked = True
    End Sub

    Public Sub InitializationListView()
        With Sht_ListView
            .HeaderStyle = ColumnHeaderStyle.Nonclickable '设置列标题样式  
            .FullRowSelect = True '设置是否可以选择行  
            .LabelEdit = False '设置是否可以编辑  
            .View = View.Details
            .GridLines = True
            .Columns.Add("工作表名称", 150, HorizontalAlignment.Center) '(标题，列宽，对齐方式) 
            .CheckBoxes = True
        End With
    End Sub

    Public Sub 加载工作表列表()
        ' The key joins workbook name and sheet name with no separator, for example "A.xlsx" and
        ' "Sheet1" give "A.xlsxSheet1". Only the source sheet in its own workbook matches it, so a
        ' same-named sheet in another workbook is still listed.
        Dim tSrcShtName As String = xlApp.ActiveWorkbook.Name & xlApp.ActiveSheet.Name

        Dim tBookName As String = BookList_Com.Text
        ' The sheet names arrive as one vbLf-separated string and are split into an array.
        Dim tSheetsList As Object = Split(new_Share.GetSheetsNameToStr(tBookName), vbLf) '取 工作表，
        Dim tShtName As String

        With Sht_ListView
            .Items.Clear()
            For i As Integer = 0 To UBound(tSheetsList)
                tShtName = tSheetsList(i)
                If tSrcShtName <> tBookName & tShtName Then '加载后，除掉自 工作表
                    ' Each listed sheet starts ticked, so by default the settings go to every
                    ' other sheet.
                    With .Items.Add(tShtName) ''tlist是数 组，一个一个的加进去
                        .Checked = True
                    End With
                End If
            Next
        End With
    End Sub

    Private Sub BookList_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookList_Com.SelectedIndexChanged
        加载工作表列表()
    End Sub

    Private Sub SelectAll_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAll_Chk.CheckedChanged
        ' Every listed item takes the state of the select-all box.
        Dim tBlnChecked As Boolean = SelectAll_Chk.Checked
        With Sht_ListView
            If .Items.Count > 0 Then
                For i As Integer = 0 To .Items.Count - 1
                    .Items(i).Checked = tBlnChecked
                Next
            End If
        End With
    End Sub

    Public Sub 选择(ByVal mGroup As Object, ByVal mChecked As Boolean)
        Dim tCtl As Object
        ' Controls are matched by name pattern, so only controls named with the _Chk suffix that
        ' sit directly in the given container are changed.
        For Each tCtl In mGroup.controls
            If tCtl.name Like "*_Chk" Then
                tCtl.checked = mChecked
            End If
        Next
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        选择(GroupBox2, CheckBox2.Checked)
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        选择(GroupBox3, CheckBox3.Checked)
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        选择(GroupBox4, CheckBox4.Checked)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        选择(GroupBox1, CheckBox1.Checked)
    End Sub

    Private Sub ColumnsWidth_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnsWidth_Chk.CheckedChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '批量应用页面设置到文件夹中的表格

        TopMost = False
        ' TopMost is turned off while the file picker is shown and turned back on afterward. Any
        ' result that is not an array ends the click before Excel is touched.
        Dim tPaths As Object = getFilePath("选定文件")
        TopMost = True
        If Not IsArray(tPaths) Then Exit Sub

        ' Prompts are suppressed while workbooks are opened, saved and closed. They are switched
        ' back on only after the loop ends normally.
        xlApp.DisplayAlerts = False

        ' The source is captured before any file is opened, because opening a workbook changes the
        ' active sheet that GetActiveSheetPageSetup reads.
        GetActiveSheetPageSetup() '调用函数 获取当前表格的页面设置

        Dim tPathStr As String
        For Each tPath As Object In tPaths
            tPathStr = tPath.ToString
            Dim tBook As Object = xlApp.Workbooks.Open(tPathStr)
            Dim tOtherSheet As Object
            ' Unlike Button1, every sheet of each opened workbook is changed, with no per-sheet
            ' choice.
            For Each tOtherSheet In tBook.sheets
                应用到工作表(OtherSheet:=tOtherSheet)
            Next
            ' Each workbook is saved and closed before the next path is opened, so only one picked
            ' file is open at a time.
            tBook.Save()
            tBook.Close()
        Next

        xlApp.DisplayAlerts = True
        Msgboxa("当前表格设置，已批量应用到选定表格中的所有工作表中", 1)
    End Sub

    Public Sub 应用到工作表(ByVal OtherSheet As Object)
        ' Each property is written only when its checkbox is ticked, so unticked settings on the
        ' target keep their own values. The values come from the last GetActiveSheetPageSetup
        ' call.
        With OtherSheet.PageSetup

            If PrintTitleRows_Chk.Checked Then
                .PrintTitleRows = PrintTitleRows
            End If
            If PrintTitleColumns_Chk.Checked Then
                .PrintTitleColumns = PrintTitleColumns
            End If
            If PrintArea_Chk.Checked Then
                .PrintArea = PrintArea
            End If

            If LeftHeader_Chk.Checked Then
                .LeftHeader = LeftHeader
            End If
            If CenterHeader_Chk.Checked Then
                .CenterHeader = CenterHeader
            End If
            If RightHeader_Chk.Checked Then
                .RightHeader = RightHeader
            End If
            If LeftFooter_Chk.Checked Then
                .LeftFooter = LeftFooter
            End If
            If CenterFooter_Chk.Checked Then
                .CenterFooter = CenterFooter
            End If
            If RightFooter_Chk.Checked Then
                .RightFooter = RightFooter
            End If

            If LeftMargin_Chk.Checked Then
                .LeftMargin = LeftMargin
            End If
            If RightMargin_Chk.Checked Then
                .RightMargin = RightMargin
            End If
            If TopMargin_Chk.Checked Then
                .TopMargin = TopMargin
            End If
            If BottomMargin_Chk.Checked Then
                .BottomMargin = BottomMargin
            End If
            If HeaderMargin_Chk.Checked Then
                .HeaderMargin = HeaderMargin
            End If
            If FooterMargin_Chk.Checked Then
                .FooterMargin = FooterMargin
            End If

            If PrintHeadings_Chk.Checked Then
                .PrintHeadings = PrintHeadings
            End If
            If PrintGridlines_Chk.Checked Then
                .PrintGridlines = PrintGridlines
            End If
            If PrintComments_Chk.Checked Then
                .PrintComments = PrintComments
            End If
            If PrintQuality_Chk.Checked Then
                .PrintQuality = PrintQuality
            End If
            If CenterHorizontally_Chk.Checked Then
                .CenterHorizontally = CenterHorizontally
            End If
            If CenterVertically_Chk.Checked Then
                .CenterVertically = CenterVertically
            End If
            If Orientation_Chk.Checked Then
                .Orientation = Orientation
            End If
            If Draft_Chk.Checked Then
                .Draft = Draft
            End If
            If PaperSize_Chk.Checked Then
                .PaperSize = PaperSize
            End If
            If FirstPageNumber_Chk.Checked Then
                .FirstPageNumber = FirstPageNumber
            End If
            If Order_Chk.Checked Then
                .Order = Order
            End If
            If BlackAndWhite_Chk.Checked Then
                .BlackAndWhite = BlackAndWhite
            End If
            If Zoom_Chk.Checked Then
                .Zoom = Zoom
            End If
            If PrintErrors_Chk.Checked Then
                .PrintErrors = PrintErrors
            End If

            If OddAndEvenPagesHeaderFooter_Chk.Checked Then
                .OddAndEvenPagesHeaderFooter = OddAndEvenPagesHeaderFooter
            End If
            If DifferentFirstPageHeaderFooter_Chk.Checked Then
                .DifferentFirstPageHeaderFooter = DifferentFirstPageHeaderFooter
            End If
            If ScaleWithDocHeaderFooter_Chk.Checked Then
                .ScaleWithDocHeaderFooter = ScaleWithDocHeaderFooter
            End If
            If AlignMarginsHeaderFooter_Chk.Checked Then
                .AlignMarginsHeaderFooter = AlignMarginsHeaderFooter
            End If
        End With

        ' Column n of the target gets the width stored at index n-1. For example, with MaxC = 3,
        ' columns 1 to 3 take ColumnsWidthArr(0) to (2). The array is only filled when this same
        ' box was ticked during capture.
        If ColumnsWidth_Chk.Checked Then
            For n As Integer = 1 To MaxC
                OtherSheet.cells(1, n).ColumnWidth = ColumnsWidthArr(n - 1) '遍历表头中的所有列
            Next
        End If


        ' Lets the form process pending messages between sheets during long batches.
        Application.DoEvents()
    End Sub

    Sub GetActiveSheetPageSetup()
        '获取 当前表格 页面设置各项  
        MaxC = new_Share.GetMaxC(Nothing)
        Dim tSheet As Object = xlApp.ActiveSheet
        If ColumnsWidth_Chk.Checked Then
            ' Resizes the array to exactly MaxC elements, indices 0 to MaxC-1, which drops any
            ' widths from an earlier capture.
            ReDim ColumnsWidthArr(MaxC - 1) '重新设置数组c(n)的大小为现在的c(n)  
            For n As Integer = 1 To MaxC
                ' Reads widths through xlApp.cells, that is, the cells of the active sheet, which
                ' is the same sheet as tSheet.
                ColumnsWidthArr(n - 1) = xlApp.cells(1, n).ColumnWidth '取 列标头，秀出该列宽
            Next
        End If

        ' Every setting is captured here whatever the checkboxes say. The checkboxes only decide
        ' which of them 应用到工作表 writes back.
        With tSheet.PageSetup
            PrintTitleRows = .PrintTitleRows '顶端标题行地址 方便输出的内容  
            PrintTitleColumns = .PrintTitleColumns '左端标题行地址
            PrintArea = .PrintArea '打印区域
            LeftHeader = .LeftHeader '页眉 左部  
            CenterHeader = .CenterHeader '页眉 居中  
            RightHeader = .RightHeader '页眉 右部
            LeftFooter = .LeftFooter '页脚 左部  
            CenterFooter = .CenterFooter '页脚 居中  
            RightFooter = .RightFooter '页脚 右部  
            LeftMargin = .LeftMargin '左边距  
            RightMargin = .RightMargin '右边距  
            TopMargin = .TopMargin '上边距  
            BottomMargin = .BottomMargin '下边距  
            HeaderMargin = .HeaderMargin '页眉距  
            FooterMargin = .FooterMargin '页脚距  
            PrintHeadings = .PrintHeadings '行号列标  
            PrintGridlines = .PrintGridlines '网格线  
            PrintComments = .PrintComments '批注  
            PrintQuality = .PrintQuality '打印品质  
            CenterHorizontally = .CenterHorizontally '居中方式 水平  
            CenterVertically = .CenterVertically '居中方式 垂直  
            Orientation = .Orientation '打印方向上 纵向或 横向  
            Draft = .Draft '草稿品质  
            PaperSize = .PaperSize '纸张大小  
            FirstPageNumber = .FirstPageNumber '起始页码  
            Order = .Order '打印顺序  
            BlackAndWhite = .BlackAndWhite '单色打印  
            Zoom = .Zoom '缩放比例 10％至400％   
            PrintErrors = .PrintErrors '错误单元格打印  
            OddAndEvenPagesHeaderFooter = .OddAndEvenPagesHeaderFooter '页眉/页脚奇偶页不同  
            DifferentFirstPageHeaderFooter = .DifferentFirstPageHeaderFooter '页眉/页脚首页不同  
            ScaleWithDocHeaderFooter = .ScaleWithDocHeaderFooter '页眉/页脚随文档自动缩放  
            AlignMarginsHeaderFooter = .AlignMarginsHeaderFooter '页眉/页脚与页边距对齐  
        End With
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ViewToolHelp(Me.Name)
    End Sub

End Class
