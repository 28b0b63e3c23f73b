''' <summary>
''' A form that compares the values of two chosen worksheet columns, which may come from different
''' open workbooks, and writes the outcome to a new sheet. Each side cascades in the same way:
''' picking a workbook fills its sheet list through 加载表名, and picking a sheet fills its column list
''' through 加载列. 开始对比 reads both columns, sorts their values with dictionaries, and writes three
''' lists to columns A, B and C. The first list holds the values found in both columns. The second
''' holds values only in column 2, and the third holds values only in column 1.
''' </summary>
Public Class 列与列之间数据对比

    ''' <summary>
    ''' Shared helper that supplies the workbook, sheet and column names and the column ranges used
    ''' by every loader and by the comparison.
    ''' </summary>
    Dim new_Share As New M_Share
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始对比()
    End Sub

    Private Sub Book1_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Book1_Com.SelectedIndexChanged
        加载表名(1)
    End Sub


    ''' <summary>
    ''' mCheck 1 fills the first side's sheet list, and any other value fills the second side's. The
    ''' helper returns the names as one Chr(10)-separated string, and the first name becomes the
    ''' selection.
    ''' </summary>
    Sub 加载表名(ByVal mCheck As Byte)
        Dim mBookName As String
        Dim mBook As Object
        Dim mSheet As Object
        Dim mSheetsName As String
        Dim mSheet_All As Object

        If mCheck = 1 Then
            mBook = Book1_Com
            mSheet = Sheet1_Com
        Else
            mBook = Book2_Com
            mSheet = Sheet2_Com
        End If

        mBookName = mBook.Text

        mSheetsName = new_Share.GetSheetsNameToStr(mBookName)

        mSheet_All = Split(mSheetsName, Chr(10))
        With mSheet
            .Items.Clear()
            .Items.AddRange(mSheet_All)
            .Text = mSheet_All(0)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub
    ''' <summary>
    ''' Column titles are listed in the order returned, because 开始对比 turns the selected index
    ''' straight into a column number. Reordering this list would therefore make the comparison read
    ''' the wrong column.
    ''' </summary>
    Sub 加载列(ByVal mCheck As Byte)
        Dim mBookName As String
        Dim msheetName As String
        Dim mShName As Object
        Dim mSheet As Object

        If mCheck = 1 Then
            mBookName = Book1_Com.Text
            msheetName = Sheet1_Com.Text
            mSheet = Column1_com
        Else
            mBookName = Book2_Com.Text
            msheetName = Sheet2_Com.Text
            mSheet = Column2_Com
        End If

        mShName = new_Share.GetColumnTitle(mBookName, msheetName)

        With mSheet
            .items.clear()
            .Items.AddRange(mShName)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .text = mShName(0)
        End With
    End Sub
    Private Sub Sheet2_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sheet2_Com.SelectedIndexChanged
        加载列(2)
    End Sub

    Private Sub Book2_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Book2_Com.SelectedIndexChanged
        加载表名(2)
    End Sub

    Private Sub Sheet1_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sheet1_Com.SelectedIndexChanged
        加载列(1)
    End Sub

    ''' <summary>
    ''' Both workbook lists get the same names, and each preselects the active workbook.
    ''' </summary>
    Private Sub 列与列之间数据对比_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        Dim mBooks_All As String
        mBooks_All = new_Share.GetBooksNameToStr()

        With Book1_Com
            .Items.AddRange(Split(mBooks_All, Chr(10)))
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With Book2_Com
            .Items.AddRange(Split(mBooks_All, Chr(10)))
            .Text = xlApp.ActiveWorkbook.Name
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub
    ''' <summary>
    ''' Both columns are loaded into arrays and classified with five dictionaries. A new sheet is
    ''' then added and the results are written to it under a small header.
    ''' </summary>
    Sub 开始对比()
        On Error GoTo e

        Dim mj As Object
        Dim newDic1 As Object
        Dim newDic2 As Object
        Dim newDic3 As Object
        Dim newDic4 As Object
        Dim newDic5 As Object
        Dim mCol1 As Integer
        Dim mCol2 As Integer

        Dim mArr1 As Object
        Dim mArr2 As Object
        Dim rArr1 As Object
        Dim rArr2 As Object
        Dim mCol1_Name As String
        Dim mCol2_Name As String
        ' These paths are used for two things: they stop a column from being compared with itself,
        ' and they later label cells B1 and B2.
        mCol1_Name = Book1_Com.Text & "\" & Sheet1_Com.Text & "\" & Column1_com.Text & "列"
        mCol2_Name = Book2_Com.Text & "\" & Sheet2_Com.Text & "\" & Column2_Com.Text & "列"
        If mCol1_Name = mCol2_Name Then
            Msgboxa("列1和列2不能选一样的列", 1)
            Exit Sub
        End If

        newDic1 = CreateObject("scripting.dictionary")
        newDic2 = CreateObject("scripting.dictionary")
        newDic3 = CreateObject("scripting.dictionary")
        newDic4 = CreateObject("scripting.dictionary")
        newDic5 = CreateObject("scripting.dictionary")

        ' CompareMode 1 makes Scripting.Dictionary match keys as text without regard to case.
        If IgnoreCase_Chk.Checked = True Then
            newDic1.CompareMode = 1
            newDic2.CompareMode = 1
            newDic3.CompareMode = 1
            newDic4.CompareMode = 1
            newDic5.CompareMode = 1
        End If

        ' Combo indexes start at 0, while sheet columns start at 1.
        mCol1 = Column1_com.SelectedIndex + 1
        mCol2 = Column2_Com.SelectedIndex + 1
        Dim r1, r2
        r1 = xlApp.Workbooks(Book1_Com.Text).Sheets(Sheet1_Com.Text)
        rArr1 = new_Share.GetSelectColumnToRng(mCol1, r1)
        If rArr1 Is Nothing Then
            Msgboxa("列1所选择列中没有数据", 1)
            Exit Sub
        End If
        r2 = xlApp.Workbooks(Book2_Com.Text).Sheets(Sheet2_Com.Text)
        rArr2 = new_Share.GetSelectColumnToRng(mCol2, r2)
        If rArr2 Is Nothing Then
            Msgboxa("列2所选择列中没有数据", 1)
            Exit Sub
        End If

        mArr1 = rArr1.value
        mArr2 = rArr2.value

        ' newDic2 holds the raw column-1 values, so repeated values appear only once.
        For Each mj In mArr1
            newDic2(mj) = 0
        Next mj
        ' With case matching on, suppose column 1 holds 5 and "x" and column 2 holds "x", "X" and
        ' 7. The common list gets 'x, the column-2-only list gets 'X and '7, and the column-1-only
        ' list gets '5. The apostrophe prefix makes Excel keep each written value as text.
        For Each mj In mArr2
            newDic3("'" & mj) = 0

            If newDic2.exists(mj) = True Then
                newDic1("'" & mj) = 0
            Else
                newDic4("'" & mj) = 0
            End If
        Next mj

        ' This test looks up the prefixed keys in newDic3, so a number and the same digits stored
        ' as text count as equal here.
        For Each mj In mArr1
            If newDic3.exists("'" & mj) = False Then
                newDic5("'" & mj) = 0
            End If
        Next mj

        'write result
        xlApp.ScreenUpdating = False
        ' The added sheet becomes active, so the unqualified Range calls below write to it.
        xlApp.Worksheets.Add()
        If newDic1.Count > 0 Then
            ' Transpose turns the key array into one column that starts at row 4. Resize sizes the
            ' range to exactly the number of keys.
            xlApp.Range("a4").Resize(newDic1.count).Value = xlApp.WorksheetFunction.Transpose(newDic1.keys)
        End If
        If newDic4.Count > 0 Then
            xlApp.Range("b4").Resize(newDic4.count).Value = xlApp.WorksheetFunction.Transpose(newDic4.keys)
        End If
        If newDic5.Count > 0 Then
            xlApp.Range("c4").Resize(newDic5.count).Value = xlApp.WorksheetFunction.Transpose(newDic5.keys)
        End If
        xlApp.Range("A1").Value = "A表示"
        xlApp.Range("a2").Value = "B表示"
        xlApp.Range("b1").Value = mCol1_Name
        xlApp.Range("b2").Value = mCol2_Name
        With xlApp.Range("a3:c3")
            .Value = New String() {"相同项", "B有A没有", "A有B没有"}
            .ColumnWidth = 50
            .Font.Bold = True
            .Interior.ColorIndex = 15
        End With
        xlApp.ScreenUpdating = True
        Msgboxa("对比完成", 1)
        ' The form closes only if the setting, which defaults to True, is enabled.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub
' Screen updating is switched back on here, because an error after it was turned off would
' otherwise leave Excel's screen frozen.
e:
        Msgboxa(Err.Description, 1)
        xlApp.ScreenUpdating = True
    End Sub

    Private Sub IgnoreCase_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IgnoreCase_Chk.CheckedChanged

    End Sub

    Private Sub Column1_com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Column1_com.SelectedIndexChanged

    End Sub
End Class
