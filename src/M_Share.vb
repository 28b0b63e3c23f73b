''' <summary>
''' Wraps common Excel automation tasks around the shared xlApp object. They find a sheet's used
''' extent, turn selections or address lists into ranges, list workbook and sheet names, prompt for
''' a save location or a range, and save the active workbook. Most members fall back to the active
''' sheet or workbook when no sheet or name is given. GetMaxR and GetMaxC feed GetArr and
''' GetColumnTitle, so changing what they return for an empty sheet changes both callers.
''' </summary>
Public Class M_Share
    '保存样式使用/0,关闭，数值=是
    Public ShareKg As Boolean

#Region "选择表指定列/free"
    '注释：选择表指定列，赋值为区域/Dress
    '形参：列位置
    '使用：mColumn=8,选择第8列单元格赋值为区域,mColumn=0,选择所在列
    '返回：Rng
    Public Function GetSelectColumnToRng(Optional ByVal mColumn As Integer = 0, _
                                         Optional ByVal mSht As Object = Nothing)
        Dim mC As Integer
        '默认为A表
        If mSht Is Nothing Then
            mSht = xlApp.ActiveSheet
        End If
        If mColumn = 0 Then '所在列
            ' With mColumn 0 the column comes from the active cell, even when mSht is a sheet
            ' other than the active one.
            mC = xlApp.ActiveCell.Column
        Else '指定列
            mC = mColumn
        End If
        '返回指定列
        GetSelectColumnToRng = xlApp.Intersect(mSht.UsedRange, mSht.Columns(mC))
        '返回指定单元格
        If GetSelectColumnToRng IsNot Nothing Then
            ' Stretches the result up to row 1. If the used range is C5:F20 and mC is 4, the
            ' intersect is D5:D20 and the result becomes D1:D20. When the used range misses the
            ' column, Intersect gives Nothing and that is returned as is.
            GetSelectColumnToRng = xlApp.Range(GetSelectColumnToRng, mSht.cells(1, mC))
        End If
    End Function
#End Region

#Region "工作表选定区域赋值到区域/free"
    '注释：工作表选定区域赋值到区域
    Function GetSelectToRng(Optional ByVal mSht = Nothing)
        '默认活动表
        If mSht Is Nothing Then
            '返回选择区域
            GetSelectToRng = xlApp.Intersect(xlApp.ActiveSheet.UsedRange, xlApp.Selection)
        Else
            ' The selection's address string is reapplied to mSht, so the same cell positions are
            ' taken on that sheet even though the selection lives on the active sheet.
            GetSelectToRng = xlApp.Intersect(mSht.UsedRange, mSht.Range(xlApp.Selection.Address))
        End If
    End Function
#End Region
    
#Region "工作表已用区域赋值到区域/free"
    '注释：工作表已用区域赋值到区域
    '形参：工作表名
    '使用：返回 sht2表已用区域到 UsedRng
    'Set UsedRng = GetUsedToRng(s2)，或 
    'Set UsedRng = GetUsedToRng
    Function GetUsedToRng(Optional ByVal mSht = Nothing)
        Dim mR
        If mSht Is Nothing Then
            mSht = xlApp.ActiveSheet
        End If
        ' Spanning from A1 to the used range keeps the leading blank rows and columns, so a used
        ' range of C3:E9 becomes A1:E9.
        mR = xlApp.Range(mSht.cells(1, 1), mSht.UsedRange)
        GetUsedToRng = xlApp.Intersect(mR, mSht.Cells)
    End Function
#End Region

#Region "新建空白表/Dress"
    '注释：新建空白表
    '形参：工作表个数，指定新建工作表在活动工作簿中的位置
    '使用：excel有参数空白表=3,sheets(下标)="excel有参数空白表"
    '返回：无据
    '例：生成5张表，表名不同Sheet(i).Name = NumToStr(i)
    'AddBook sht.Name, 5 '第一次建
    'sht.name=1,2,3,...,5
    'sht.name=1,2,...,9,转换顺序
    'sht.name=1,10,...,14
    Sub AddNewBook(ByVal BookCount)
        ' Sheets.Add takes Before, After and Count, so BookCount new sheets land after the current
        ' last sheet.
        xlApp.ActiveWorkbook.Sheets.Add(, xlApp.Sheets(xlApp.Sheets.Count), BookCount)
    End Sub
#End Region

#Region "工作表/已用/行最大值/free"
    '注释：工作表/已用/行最大值
    '说明：使用最后交换
    '形参：表名
    '使用：返回 sht表已用区域最大行
    'maxR = GetMaxR(s)，或 
    'maxR = GetMaxR
    Function GetMaxR(Optional ByVal mSht = Nothing)
        Dim mC
        If mSht Is Nothing Then
            ' A search for "*" matches any non-empty cell. SearchOrder 1 (by rows) with direction
            ' 2 (previous) wraps back from A1, so the first hit lies in the last used row. An
            ' empty sheet gives Nothing, which becomes 0.
            mC = xlApp.ActiveSheet.Cells.Find("*", , , , 1, 2)
        Else
            mC = mSht.Cells.Find("*", , , , 1, 2)
        End If
        If mC Is Nothing Then
            GetMaxR = 0
        Else
            GetMaxR = mC.row
        End If
    End Function
#End Region
    
#Region "工作表/已用/列最大值/free"
    '注释：工作表/已用/列最大值
    '形参：表名
    '使用：返回 sht表已用区域最大列
    'maxC = GetMaxC(s)，或 
    'maxC = GetMaxC
    Function GetMaxC(Optional ByVal mSht = Nothing)
        Dim mC
        If mSht Is Nothing Then
            ' Same search ordered by columns (2), so the hit lies in the last used column.
            mC = xlApp.ActiveSheet.Cells.Find("*", , , , 2, 2)
        Else
            mC = mSht.Cells.Find("*", , , , 2, 2)
        End If
        If mC Is Nothing Then
            GetMaxC = 0
        Else
            GetMaxC = mC.column
        End If
    End Function
#End Region
    
#Region "工作表/已用/数组/free"
    '注释：工作表/已用/数组
    '使用：返回 活表已用区域内容为数组
    'Set ArrVal = GetArr
    '返回：参照
    Function GetArr() 
        Dim mSht As Object, mMaxR As Long, mMaxC As Integer
        '实用区最大行
        mSht = xlApp.ActiveSheet
        mMaxR = GetMaxR()
        mMaxC = GetMaxC()
        ' Math.Max keeps the corner at A1 or beyond, so an empty sheet reads A1 alone. A
        ' single-cell range returns a scalar value rather than a 2-D array, so callers must handle
        ' both.
        GetArr = mSht.range(mSht.range("A1"), mSht.cells(Math.Max(mMaxR, 1), Math.Max(mMaxC, 1))).value
    End Function
#End Region
    
#Region "保存工作簿/free"
    '注释：保存工作簿
    '说明：用于一键取值所在位置
    '形参：工作簿名，工作簿路径
    'SaveAsBook bookpath,BookName
    Sub SaveAsBook(ByVal BookPath As String, ByVal BookName As String)
        With xlApp.ActiveWorkbook
            ' Version "11.0" saves as .xls and "12.0" through "19.0" save as .xlsx. Any other
            ' version string saves nothing. BookPath must already end in a separator, as
            ' GetSavePath supplies.
            If xlApp.Version = "11.0" Then
                .SaveAs(BookPath & BookName & ".xls")
            ElseIf xlApp.Version Like "1[2-9].0" Then
                .SaveAs(BookPath & BookName & ".xlsx")
            End If
        End With
    End Sub
#End Region
    
#Region "取存储路径/free"
    '注释：取存储路径
    '说明：用于一键取值所在位置
    '形参：标题，路径
    '使用：ResultPath = GetSavePath
    '返回：路径
    Function GetSavePath(ByVal TitleStr As String) As String
        Dim msg As Integer
        msg = MsgBox(TitleStr & "，点[ 是 ]存储在当前表格所在位置，点[ 否 ]自定义存储路径", _
                     vbYesNoCancel)
        ' Cancel, or closing the box, leaves the empty string, which callers can test before
        ' saving.
        GetSavePath = ""
        Select Case msg
            Case vbYes '是 -----------------------------------------------------
                GetSavePath = xlApp.ActiveWorkbook.Path & "\"
                
            Case vbNo '否 --------------------------------------------------
                ' The folder picker's result gets a trailing backslash so a book name can be
                ' appended directly.
                GetSavePath = getFolderPath("请选择表格保存位置") & "\"
                
            Case vbCancel '取消 --------------------------------------------------
                GetSavePath = ""
                
        End Select
    End Function
#End Region
    
#Region "获取表头/free"
    '注释：获取表头，用/、【、】分割，起始列编号到末列编号
    '说明：用于一键取值所在位置
    '形参：工作簿名，工作表名
    Function GetColumnTitle(Optional BookName As String = "", Optional ShtName As String = "")
        Dim mMaxC As Integer, i As Byte, mAryTitle()
        Dim mSht
        If BookName = "" Then
            '活动工作簿的活动表
            mSht = xlApp.ActiveSheet
        Else
            ' ShtName is read only when BookName is given; otherwise the active sheet is used.
            mSht = xlApp.Workbooks(BookName).Sheets(ShtName)
        End If
        '最大列数
        mMaxC = GetMaxC(mSht)
        ' Six slots past the last used column are added, so six trailing columns appear with their
        ' letter and an empty header.
        ReDim mAryTitle(0 To mMaxC + 5)
        '标题 
        '范例：【A】编号
        For i = 0 To mMaxC + 5
            ' An address such as "$B$1" splits on "$" into "", "B", "1", and index 1 is the column
            ' letter. Column 2 headed 编号 therefore yields "【B】编号".
            mAryTitle(i) = "【" & Split(mSht.Cells(1, i + 1).address, "$")(1) & "】" & _
                mSht.Cells(1, i + 1).value
        Next
        GetColumnTitle = mAryTitle
    End Function
#End Region

#Region "获取选择列地址/free"
    '注释：获取选择列地址
    '使用：'mRng=GetSelectColumnAddress用/
    '返回：字符串"$A:$J"
    Function GetSelectColumnAddress() As String
        ' Address(0, 0) gives relative whole-column form, so selecting B3:D5 returns "B:D".
        GetSelectColumnAddress = xlApp.Selection.EntireColumn.address(0, 0)
    End Function
#End Region
    
#Region "设置选择区域/Dress"
    '注释：设置选择区域
    '形参：要选择的区域"A1,A3,A5,..."
    'Set mRng=SelectCell(selDress)
    '返回：参照区域
    Function SelectCell(ByVal RngDress As String)
        Dim mRng As Object, i As Long, mCount As Byte, mRngTotal As Object, mRngDress0 As String, str0 As String, mAry As Object
        'b7:B9
        str0 = Reg.RegexMatch(RngDress, "([A-Z]+\d+,){1,28}", vbTab)
        mAry = Split(str0, vbTab)
        For i = 0 To UBound(mAry)
            ' Drops the run's final comma, so "A1,B2," becomes "A1,B2", which Range accepts as a
            ' multi-area address.
            mRngDress0 = Left(mAry(i), Len(mAry(i)) - 1) '"B9,"
            '初次运行处理
            If mRng Is Nothing Then
                mRng = xlApp.Range(mRngDress0)
            Else
                mRng = xlApp.Union(mRng, xlApp.Range(mRngDress0))
            End If
            mCount = mCount + 1
            ' After 81 runs the partial union is folded into mRngTotal and restarted, so each
            ' Union call works on a smaller range.
            If mCount > 80 Then
                mCount = 0
                '初次运行处理
                If mRngTotal Is Nothing Then
                    mRngTotal = mRng
                Else
                    mRngTotal = xlApp.Union(mRngTotal, mRng) '递加
                End If
                mRng = Nothing
            End If
        Next
        '末次运行
        If mCount > 0 Then
            '初次运行处理
            If mRngTotal Is Nothing Then
                mRngTotal = mRng
            Else
                mRngTotal = xlApp.Union(mRngTotal, mRng) '递加
            End If
        End If
        ' Nothing is returned when the text held no matching references.
        SelectCell = Nothing
        If mRngTotal IsNot Nothing Then
            SelectCell = mRngTotal
        End If
    End Function
#End Region
    
#Region "获取运行需用表/free"
    '注释：获取运行需用表
    '表：工具存储1999以内的区域扩展
    Function GetAppRng()
        ' The add-in workbook must be open, or the Workbooks lookup fails.
        GetAppRng = xlApp.Workbooks("Excel工具.xla").Sheets(1).range(NumToStr(mRange))
    End Function
#End Region
    
#Region "工作簿/已用工作表名为数组/free"
    '注释：工作簿已用工作表名为数组
    '形参：工作簿名/空使用活动表
    '使用：Dim mAryShtNameStr As String
    'mAryShtNameStr=GetSheetsNameToStr 
    '返回：串累计工作簿各工作表名，以换行分隔
    Function GetSheetsNameToStr(Optional ByVal BookName As String = "") As String
        Dim mSht, mBook, mDic
        '工作簿
        If BookName = "" Then
            mBook = xlApp.ActiveWorkbook
        Else
            mBook = xlApp.Workbooks(BookName)
        End If
        '工作表名
        mDic = CreateObject("scripting.dictionary")
        ' Keys keep insertion order, so names come out in tab order, for example "Sheet1" & vbLf &
        ' "Sheet2".
        For Each mSht In mBook.Sheets
            mDic(mSht.name) = 0
        Next
        GetSheetsNameToStr = Join(mDic.keys, vbLf)
    End Function
#End Region
    
#Region "工作簿名为数组/free"
    '注释：工作簿名为数组
    '使用：Dim mAryBookNameStr As String
    'mAryBookNameStr=GetBooksNameToStr
    '返回：串累计各工作簿名，以换行分隔
    Function GetBooksNameToStr() As String
        Dim mBok, mDic
        '工作簿名为数组
        mDic = CreateObject("scripting.dictionary")
        ' Names come out in the order of the Workbooks collection, joined by line feeds.
        For Each mBok In xlApp.Workbooks
            mDic(mBok.name) = 0
        Next
        GetBooksNameToStr = Join(mDic.keys, vbLf)
    End Function
#End Region

#Region "获到区域地址/Dress"
    '注释：获到区域地址
    '形参：标题，标题
    '返回：区域地址
    '使用 Title = GetRangeDress
    Function GetRangeDress(ByVal TitleText As String, ByVal ToolName As String) As String
        Dim mBox
        GetRangeDress = ""
        ' InputBox type 8 returns a Range when the user picks cells and False on Cancel. Cancel
        ' therefore leaves "", several areas are rejected with a message, and a single area gives
        ' an absolute address such as "$A$1:$C$5".
        mBox = xlApp.InputBox(TitleText, ToolName, , , , , , 8)
        '点确定
        If Not IsReference(mBox) Then
        ElseIf mBox.areas.count > 1 Then
            Msgboxa("不能选择多重区域", 1)
        Else
            GetRangeDress = mBox.address
        End If
    End Function
#End Region

#Region "RGB颜色值/free"
    '注释：通过获取到单元格背景填充色，设置标题=1,==2,<=3
    '形参：数值
    '使用：Cells(1, i).Interior.Color =ColorToRGB(mTitleColor)
    '返回：参照
    Function ColorToRGB(ByVal mColor As Integer)
        ' Splits the value into its low, middle and high bytes, then passes them to RGB in reverse
        ' order. An input of 255 gives bytes 255, 0, 0 and returns RGB(0, 0, 255), which is
        ' 16711680.
        Dim mAry(0 To 2)
        mAry(0) = mColor Mod 256
        mAry(1) = mColor \ 256 Mod 256
        mAry(2) = mColor \ 65536L Mod 256L
        ColorToRGB = RGB(mAry(2), mAry(1), mAry(0))
    End Function
#End Region

End Class
