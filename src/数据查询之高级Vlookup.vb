''' <summary>
''' A two-sheet lookup form that fills one column of the active sheet with values looked up in a
''' chosen sheet of any open workbook. The user ticks key columns on both sides, and the ticked
''' columns are paired by their order from left to right. Button1_Click first indexes the query
''' sheet by a joined key and then fills empty or previously unmatched cells of the result column.
''' 加载表名 refreshes the sheet, query-column and return-column lists whenever the workbook or sheet
''' choice changes.
''' </summary>
Public Class 数据查询之高级Vlookup

    Dim new_Share As New M_Share
    ''' <summary>
    ''' Condition and result lists come from the active sheet's titles. Setting Book_Com.Text at the
    ''' end raises TextChanged, which loads the sheet list through 加载表名(1).
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Dim Sheet_Str As String, Column As Object, Col As Integer, Sheet_Name As String
        Column = new_Share.GetColumnTitle("", "")
        Col = M_Main.xlApp.ActiveCell.Column
        Condition_List.Items.AddRange(Column)
        ' Only an active-cell column below 50 is pre-ticked as a condition column.
        If Col < 50 Then Condition_List.SetItemChecked(Col - 1, True)
        Result_Com.Items.AddRange(Column)
        Result_Com.DropDownStyle = ComboBoxStyle.DropDownList
        Result_Com.Text = Column(Col)
        Sheet_Str = new_Share.GetBooksNameToStr()
        Sheet_Name = new_Share.GetSheetsNameToStr("")
        Book_Com.Items.AddRange(Split(Sheet_Str, vbLf))
        Book_Com.DropDownStyle = ComboBoxStyle.DropDownList
        Book_Com.Text = M_Main.xlApp.ActiveWorkbook.Name
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    ''' <summary>
    ''' Works in two passes: it builds lookup dictionaries from the query sheet, then matches the
    ''' active sheet's rows against them. Both passes start at A1, so row 1 is matched like any data
    ''' row.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error GoTo myError
        Dim i As Long, MyDictionary_1 As Object, MyDictionary_2 As Object, MyDictionary_3 As Object, CodeArr(0, 0) As Object, R_V As Object, Item_V As Object, X_V As String, R_Arr As Object, TL As Object, TL_1 As String
        Dim QuerySheet As Object, MaxR As Long, MaxC As Integer, Index As Integer, Cols As Integer, ReturnCol As Integer
        Dim MachedNum As Long, UnMachedNum As Long, Mark As Boolean, Str_1 As String
        If Condition_List.CheckedItems.Count = 0 Then M_Main.Msgboxa("【条件列】未勾选", 1) : Exit Sub
        If Search_List.CheckedItems.Count = 0 Then M_Main.Msgboxa("【查询列】未勾选", 1) : Exit Sub
        MyDictionary_1 = CreateObject("scripting.dictionary")
        MyDictionary_2 = CreateObject("scripting.dictionary")
        MyDictionary_3 = CreateObject("scripting.dictionary")
        ' CompareMode 1 is text comparison, so keys that differ only by case count as one key, for
        ' example "ab" and "AB".
        If IgnoreCase_Chk.Checked Then MyDictionary_2.CompareMode = 1 : MyDictionary_3.CompareMode = 1
        Mark = Mark_Chk.Checked
        R_Arr = M_Main.xlApp.ActiveSheet
        QuerySheet = M_Main.xlApp.Workbooks(Book_Com.Text).Sheets(Sheet_Com.Text)
        MaxR = new_Share.GetMaxR(QuerySheet)
        If MaxR = 0 Then M_Main.Msgboxa("指定的【查询表】中没有数据", 1) : Exit Sub
        MaxC = new_Share.GetMaxC(QuerySheet)
        ' SelectedIndex is zero-based, so adding 1 gives the sheet column number.
        ReturnCol = Return_Com.SelectedIndex + 1
        If ReturnCol > MaxC Then M_Main.Msgboxa("4> 返回列所选不能大于该表的最大列数", 1) : Exit Sub

        R_V = QuerySheet.Range("a1").resize(MaxR, MaxC).value
        For i = 0 To Search_List.Items.Count - 1
            If Search_List.GetItemChecked(i) = True Then
                Cols = i + 1
                If Cols > MaxC Then
                    M_Main.Msgboxa("【查询列】所选的" & Search_List.Items(i).ToString & "列 不能大于有数据的最大列数 ", 1)
                    Exit Sub
                End If
                ' The dictionary keeps insertion order, and i rises, so key parts are always
                ' joined in ascending column order.
                MyDictionary_1("A" & Cols) = Cols
            End If
        Next
        ' Each row's key is a comma before every ticked value. For example, columns 1 and 3
        ' holding "A" and "x" give ",A,x". Dictionary 2 maps a key to its return values joined by
        ' "|". Dictionary 3 records key plus value, so a repeated value is not added twice:
        ' returns 5, 7, 5 give "5|7".
        For i = 1 To MaxR
            X_V = ""
            For Each Item_V In MyDictionary_1.items
                Str_1 = R_V(i, Val(Item_V))
                X_V = X_V & "," & Str_1
            Next
            Str_1 = R_V(i, ReturnCol)
            If MyDictionary_2.exists(X_V) = True Then
                If MyDictionary_3.exists(X_V & Str_1) = False Then
                    MyDictionary_2(X_V) = MyDictionary_2(X_V) & "|" & Str_1
                    MyDictionary_3(X_V & Str_1) = 0
                End If
            Else
                MyDictionary_2(X_V) = R_V(i, ReturnCol)
                MyDictionary_3(X_V & Str_1) = 0
            End If
        Next

        MaxR = new_Share.GetMaxR(Nothing)
        MaxC = new_Share.GetMaxC(Nothing)
        R_V = M_Main.xlApp.ActiveSheet.Range("a1").Resize(MaxR, MaxC).Value
        MyDictionary_1.removeall
        For i = 0 To Condition_List.Items.Count - 1
            If Condition_List.GetItemChecked(i) = True Then
                Cols = i + 1
                If Cols > MaxC Then
                    M_Main.Msgboxa("【条件列】所选的" & Condition_List.Items(i).ToString & "列 不能大于有数据的最大列数 ", 1)
                    Exit Sub
                End If
                MyDictionary_1("A" & Cols) = Cols
            End If
        Next
        TL = MyDictionary_2.items
        Index = Result_Com.SelectedIndex + 1
        ' Reads only the result column, so the write-back below leaves every other column
        ' unchanged.
        CodeArr = M_Main.xlApp.Cells(1, Index).resize(MaxR).value
        For i = 1 To MaxR
            X_V = ""
            For Each Item_V In MyDictionary_1.items
                Str_1 = R_V(i, Val(Item_V))
                X_V = X_V & "," & Str_1
            Next
            TL_1 = CodeArr(i, 1)
            ' Only blank cells or cells marked by an earlier run are filled. Cells that already
            ' hold data are skipped and counted in neither total.
            If TL_1 = "" Or TL_1 = "【未匹配到数据】" Then
                If MyDictionary_2.exists(X_V) = True Then
                    CodeArr(i, 1) = MyDictionary_2(X_V)
                    MachedNum = MachedNum + 1
                Else
                    ' Without marking, an unmatched cell stays blank and is still counted as
                    ' unmatched.
                    If Mark = True Then CodeArr(i, 1) = "【未匹配到数据】"
                    UnMachedNum = UnMachedNum + 1
                End If
            End If
        Next
        M_Main.xlApp.Cells(1, Index).resize(MaxR).value = CodeArr
        ' A zero matched count can come from nothing to fill or from no key matching, and the two
        ' messages distinguish these by UnMachedNum.
        If MachedNum = 0 Then
            If UnMachedNum = 0 Then M_Main.Msgboxa("匹配完成，没有需要匹配的数据或单元格中已有数据", 1) Else M_Main.Msgboxa("匹配完成，未找到匹配符合条件的数据或单元格中已有数据", 1)
        Else
            M_Main.Msgboxa("匹配完成，共找到符合条件的数据 " & MachedNum & " 条," & "剩于" & UnMachedNum & "条 未匹配到", 1)
        End If
        Exit Sub
' Any runtime error, such as a sheet or workbook name that cannot be found, ends here with only
' its description shown.
myError:
        MsgBox(Err.Description)
    End Sub
    ''' <summary>
    ''' mType 1 reloads the sheet list for the chosen workbook and selects its first sheet. Any
    ''' other value keeps the current sheet. Both cases then rebuild the query and return columns
    ''' from that sheet's titles.
    ''' </summary>
    Sub 加载表名(ByVal mType As Byte)
        Dim Str_1 As String, Temp_Com As String, Temp_Sheet As String, Temp_Cols As Integer, Temp_Arr, Temp_Arr_1
        Temp_Com = Book_Com.Text
        Temp_Cols = M_Main.xlApp.ActiveCell.Column
        If Temp_Com = "" Then Exit Sub
        If mType = 1 Then
            Sheet_Com.Items.Clear()
            Str_1 = new_Share.GetSheetsNameToStr(Temp_Com)
            Temp_Arr = Split(Str_1, vbLf)
            Sheet_Com.Items.AddRange(Temp_Arr)
            Sheet_Com.DropDownStyle = ComboBoxStyle.DropDownList
            Temp_Sheet = Temp_Arr(0)
            Sheet_Com.Text = Temp_Sheet
        Else
            Temp_Sheet = Sheet_Com.Text
        End If

        Temp_Arr_1 = new_Share.GetColumnTitle(Temp_Com, Temp_Sheet)
        Search_List.Items.Clear()
        Search_List.Items.AddRange(Temp_Arr_1)
        ' Pre-ticks the active sheet's current column in the query list, using the same below-50
        ' bound as the load handler.
        If Temp_Cols < 50 Then Search_List.SetItemChecked(Temp_Cols - 1, True)
        Return_Com.Items.Clear()
        Return_Com.Items.AddRange(Temp_Arr_1)
        Return_Com.DropDownStyle = ComboBoxStyle.DropDownList
        Return_Com.Text = Temp_Arr_1(0)
    End Sub

    ''' <summary>
    ''' Handles both text and value changes, so picking a workbook always rebuilds the sheet list.
    ''' </summary>
    Private Sub Book_Com_TextChanged(sender As Object, e As System.EventArgs) Handles Book_Com.TextChanged, Book_Com.SelectedValueChanged
        加载表名(1)
    End Sub

    Private Sub Sheet_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Sheet_Com.SelectedIndexChanged

    End Sub

    Private Sub Sheet_Com_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles Sheet_Com.SelectedValueChanged
        加载表名(0)
    End Sub

    Private Sub Book_Com_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Book_Com.SelectedIndexChanged

    End Sub

    Private Sub Condition_List_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Condition_List.SelectedIndexChanged

    End Sub
End Class
