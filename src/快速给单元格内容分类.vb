' Marks the cells of one worksheet column by rules, where each rule pairs a condition with a mark,
' and writes the mark of every matching rule into a chosen result column. Rules come in three
' kinds: text patterns, number ranges and date ranges. Each kind is held in its own dictionary,
' and the tab control decides which kind is shown in L1, added, removed or applied. Load restores
' all three dictionaries from settings, the add buttons and double-click edit them, and Button2
' runs the routine for the current tab and then saves the dictionaries so the next Load sees them.
Imports Microsoft.Office.Interop
Imports Office = Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.ComponentModel

Public Class 快速给单元格内容分类
    Private new_Share As New M_Share
    ''' <summary>
    ''' The three dictionaries use only their keys, each built as condition &amp; Chr(9) &amp; mark,
    ''' so one condition with two different marks gives two separate rules. mToolName keeps the form
    ''' Name from Load so that SaveSet writes under the same setting keys Load reads.
    ''' </summary>
    Private Text_Dic, Date_Dic, Num_Dic As Object, mToolName As String
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        ' These are preset choices only; the combo boxes keep their default style, so the user can
        ' still type any other number or date.
        StartNum_Com.Items.AddRange(New Object() {1, 100, 500, 1000, 5000, 10000})
        EndNum_Com.Items.AddRange(New Object() {1, 100, 500, 1000, 5000, 10000})
        StartDate_Com.Items.AddRange(New Object() {"2019/8/1", "2019/9/1", "2019/10/1", "2019/11/1", "2019/12/1"})
        EndDate_Com.Items.AddRange(New Object() {"2019/8/1", "2019/9/1", "2019/10/1", "2019/11/1", "2019/12/1"})

        Call InitializationListView()
        Call SetTs()

        ' Index 0 of col is column 1, so col(Column - 1) selects the active cell's own column as
        ' the data column and col(Column) selects the column to its right as the result column.
        Dim col = new_Share.GetColumnTitle("", "")
        With DataColumn_Com
            .Items.AddRange(col)
            .Text = col(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With ResultColumn_Com
            .Items.AddRange(col)
            .Text = col(xlApp.ActiveCell.Column)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        ' The dictionaries must exist before the settings are read below and before any button or
        ' tab handler runs, since all of them call the dictionaries directly.
        Date_Dic = CreateObject("scripting.dictionary")
        Text_Dic = CreateObject("scripting.dictionary")
        Num_Dic = CreateObject("scripting.dictionary")

        ' A saved list is lines joined by Chr(10), each line being condition, tab, mark, which is
        ' the same text as a dictionary key; a line that does not split into exactly two fields is
        ' skipped. Only text rules are put into L1 here, because the text tab shows first, and
        ' number and date rules reach L1 when the tab changes.
        Dim Set_str As String = mGetSetting(Me.Name & "_文本列表", "")
        If Set_str <> "" Then
            Dim mStr, mStr_Array
            mStr = Split(Set_str, Chr(10))
            With L1
                For h003 = 0 To UBound(mStr)
                    mStr_Array = Split(mStr(h003), Chr(9))
                    If UBound(mStr_Array) = 1 Then
                        .Items.Add(mStr_Array(0)).SubItems.Add(mStr_Array(1))
                        Text_Dic(mStr_Array(0) & Chr(9) & mStr_Array(1)) = ""
                    End If
                Next
            End With
        End If

        Set_str = mGetSetting(Me.Name & "_数字列表", "")
        If Set_str <> "" Then
            Dim mStr, mStr_Array
            mStr = Split(Set_str, Chr(10))
            For h003 = 0 To UBound(mStr)
                mStr_Array = Split(mStr(h003), Chr(9))
                If UBound(mStr_Array) = 1 Then
                    Num_Dic(mStr_Array(0) & Chr(9) & mStr_Array(1)) = ""
                End If
            Next
        End If

        Set_str = mGetSetting(Me.Name & "_日期列表", "")
        If Set_str <> "" Then
            Dim mStr, mStr_Array
            mStr = Split(Set_str, Chr(10))
            For h003 = 0 To UBound(mStr)
                mStr_Array = Split(mStr(h003), Chr(9))
                If UBound(mStr_Array) = 1 Then
                    Date_Dic(mStr_Array(0) & Chr(9) & mStr_Array(1)) = ""
                End If
            Next
        End If
    End Sub

    Public Sub InitializationListView()             '初始化列表
        With L1
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("条件", 250, HorizontalAlignment.Center)
            .Columns.Add("标记内容", 250, HorizontalAlignment.Center)
        End With
    End Sub

    ''' <summary>
    ''' Each dictionary's keys are joined with vbLf, which is the same format Load splits on
    ''' Chr(10); an empty dictionary saves "" so Load skips it.
    ''' </summary>
    Public Sub SaveSet()
        If Text_Dic.count > 0 Then
            mSaveSetting(mToolName & "_文本列表", Join(Text_Dic.keys, vbLf))
        Else
            mSaveSetting(mToolName & "_文本列表", "")
        End If
        If Date_Dic.count > 0 Then
            mSaveSetting(mToolName & "_日期列表", Join(Date_Dic.keys, vbLf))
        Else
            mSaveSetting(mToolName & "_日期列表", "")
        End If
        If Num_Dic.count > 0 Then
            mSaveSetting(mToolName & "_数字列表", Join(Num_Dic.keys, vbLf))
        Else
            mSaveSetting(mToolName & "_数字列表", "")
        End If
    End Sub

    Public Sub SetTs()
        Dim strs As String
        strs = "PS: 该功能一次只适用一列的数据"
        strs = strs & vbCrLf & vbCrLf & "    条件列表双击可删除"
        With ts
            .Text = strs
            .Enabled = False
        End With
    End Sub

    Public Sub 文本列表()

    End Sub

    ''' <summary>
    ''' Rejects an empty keyword or mark and an exact keyword/mark pair already present; the keyword
    ''' is later passed as the condition to Reg.RegexTest.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim keyword As String, mark As String
        With Me
            keyword = Word_Text.Text
            mark = Mark_Text.Text
        End With

        If keyword = "" Or mark = "" Then
            Msgboxa("条件或标记内容不能为空", 1)
            Exit Sub
        End If
        If Text_Dic.exists(keyword & Chr(9) & mark) = True Then
            Msgboxa("该条件已添加到列表", 1)
            Exit Sub
        End If
        With L1
            .Items.Add(keyword).SubItems.Add(mark)
        End With
        Text_Dic(keyword & Chr(9) & mark) = 0
    End Sub

    ''' <summary>
    ''' Tab indexes 0, 1 and 2 mean text, number and date, the same order used by 加载已有列表 and
    ''' Button2_Click.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Call 加载已有列表(TabControl1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Rebuilds L1 from the chosen dictionary's keys, splitting each key at the tab into condition
    ''' and mark columns.
    ''' </summary>
    Public Sub 加载已有列表(ByVal mCheck As Byte)
        Dim Set_str As Object
        Select Case mCheck
            Case 0
                Set_str = Text_Dic
            Case 1
                Set_str = Num_Dic
            Case 2
                Set_str = Date_Dic
        End Select

        With L1
            .Items.Clear()
        End With
        If Set_str.count > 0 Then
            For Each xItem In Set_str.keys
                Dim str_tmp As Object
                str_tmp = Split(xItem.ToString, Chr(9))
                With L1
                    .Items.Add(str_tmp(0)).SubItems.Add(str_tmp(1))
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Bounds are normalised through CDbl and CStr before building the key, so "0100" to "500" and
    ''' "100" to "500" both give "100-500" and count as one condition.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim startNum As Double, endNum As Double, mark As String
        ' The If keeps CDbl from running on non-numeric text; the checks below then stop with a
        ' message, so the 0 fallback is never stored.
        startNum = If(IsNumeric(StartNum_Com.Text), CDbl(StartNum_Com.Text), 0)
        endNum = If(IsNumeric(EndNum_Com.Text), CDbl(EndNum_Com.Text), 0)
        mark = MarkNum_Text.Text
        If Not IsNumeric(StartNum_Com.Text) Then
            Msgboxa("起始数字不能填写非数字内容", 1)
            Exit Sub
        End If
        If Not IsNumeric(EndNum_Com.Text) Then
            Msgboxa("结束数字不能填写非数字内容", 1)
            Exit Sub
        End If
        ' Equal bounds are allowed, giving a one-value range such as 100-100.
        If endNum < startNum Then
            Msgboxa("起始数字不能大于结束数字", 1)
            Exit Sub
        End If
        If mark = "" Then
            Msgboxa("标记内容不能空", 1)
            Exit Sub
        End If
        ' With start 100, end 500 and mark A, the key is "100-500", a tab, then "A", and the list
        ' row shows "100-500" and "A".
        If Num_Dic.exists(CStr(startNum) & "-" & endNum & Chr(9) & mark) = True Then
            Msgboxa("该条件已添加到列表", 1)
            Exit Sub
        End If
        With L1
            .Items.Add(CStr(startNum) & "-" & endNum).SubItems.Add(mark)
        End With
        Num_Dic(CStr(startNum) & "-" & endNum & Chr(9) & mark) = 0
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim startDate As String, endDate As String, mark As String
        startDate = StartDate_Com.Text
        endDate = EndDate_Com.Text
        mark = MarkDate_Text.Text
        ' IsDate and CDate read the text with the current culture; only the invariant yyyy/M/d
        ' text produced below is stored.
        If Not IsDate(startDate) Then
            Msgboxa("起始日期不能填写非日期内容", 1)
            Exit Sub
        End If
        If Not IsDate(endDate) Then
            Msgboxa("结束日期不能填写非日期内容", 1)
            Exit Sub
        End If
        startDate = CDate(startDate).ToString("yyyy/M/d", System.Globalization.CultureInfo.InvariantCulture)
        endDate = CDate(endDate).ToString("yyyy/M/d", System.Globalization.CultureInfo.InvariantCulture)
        If mark = "" Then
            Msgboxa("标记内容不能空", 1)
            Exit Sub
        End If
        ' Date bounds are stored as yyyy/M/d, so "2019/8/1" and "2019/08/01" give the same key
        ' as they are the same day.
        If Date_Dic.exists(startDate & "-" & endDate & Chr(9) & mark) = True Then
            Msgboxa("该条件已添加到列表", 1)
            Exit Sub
        End If
        With L1
            .Items.Add(CStr(startDate) & "-" & endDate).SubItems.Add(mark)
        End With
        Date_Dic(startDate & "-" & endDate & Chr(9) & mark) = 0
    End Sub

    ''' <summary>
    ''' L1 holds the current tab's rules, because the tab change reloads it, so the empty check
    ''' applies to the rule kind about to run.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim al As Integer
        al = TabControl1.SelectedIndex

        If L1.Items.Count = 0 Then
            Msgboxa("条件列表中不能为空", 1)
            Exit Sub
        End If

        Select Case al
            Case 0
                Call 按文本分类()
            Case 1
                Call 按数字分类()
            Case 2
                Call 按日期分类()
        End Select

        ' Settings are saved after every run, including runs whose routine stopped on an error
        ' message.
        Call SaveSet()

        ' When the setting has never been written, the default True closes the form.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then
            Me.Close()
        End If
    End Sub

    Public Function GetRng()
        ' SelectedIndex is zero-based, so 1 is added to get the worksheet column number; callers
        ' check for Nothing.
        GetRng = new_Share.GetSelectColumnToRng(DataColumn_Com.SelectedIndex + 1, Nothing)
    End Function

    ''' <summary>
    ''' Reads the data column into a 1-based 2-D array and the same number of rows from row 1 of the
    ''' result column. Because of this, cells with no match keep what the result column already
    ''' held. Every rule is tested against every cell in dictionary key order, and a later matching
    ''' rule overwrites an earlier rule's mark.
    ''' </summary>
    Public Sub 按文本分类()
        On Error GoTo L0
        Dim Reg_str As String
        Dim data_rng As Object
        Dim re_array(0, 0) As Object
        Dim h3 As Long
        Dim Dic_item As Object
        Dim xlen As Long
        data_rng = GetRng()
        If IsNothing(data_rng) Then
            Msgboxa("数据源所在列 中没有数据", 1)
            Exit Sub
        End If
        Dim re_col As Integer, mValue As Object
        Dim condition As String, mark As String
        re_col = ResultColumn_Com.SelectedIndex + 1
        mValue = data_rng.value
        ' UBound gives the row count of the first dimension, which sizes both the loop and the
        ' result range.
        xlen = UBound(mValue)

        With xlApp.Cells(1, re_col).resize(xlen)
            re_array = .value
            For h3 = 1 To xlen
                Reg_str = mValue(h3, 1)
                For Each Dic_item In Text_Dic.keys
                    Dim str_tmp As Object
                    str_tmp = Split(Dic_item, Chr(9))
                    condition = str_tmp(0)
                    mark = str_tmp(1)
                    If Reg.RegexTest(Reg_str, condition) = True Then
                        re_array(h3, 1) = mark
                    End If
                Next
            Next
        End With

        ' The whole result array goes back in one assignment, so nothing is written if an error
        ' occurs before this line.
        xlApp.Cells(1, re_col).resize(xlen).value = re_array
        Msgboxa("分类标记完成", 1)
        Exit Sub
' Any runtime error in the routine lands here and is shown as a message.
L0:
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' Follows the same read, match and write flow as text classification, but each cell is turned
    ''' into a number with Val. Text that Val cannot read gives 0 and so matches any range
    ''' containing 0, while "12abc" gives 12.
    ''' </summary>
    Public Sub 按数字分类()
        On Error GoTo L0
        Dim data_rng As Object
        Dim re_array(0, 0) As Object
        Dim cellValue As Double, upperBound As Double
        Dim h3 As Long
        Dim Dic_item As Object
        Dim lowerBound As Double

        data_rng = GetRng()
        If IsNothing(data_rng) Then
            Msgboxa("数据源所在列 中没有数据", 1)
            Exit Sub
        End If
        Dim re_col As Integer, mValue As Object
        Dim condition As String, mark As String
        re_col = ResultColumn_Com.SelectedIndex + 1
        mValue = data_rng.value
        Dim xlen As Long
        xlen = UBound(mValue)

        With xlApp.Cells(1, re_col).resize(xlen)
            re_array = .value
            For h3 = 1 To xlen
                ' The conversion is done once per cell, before the rule loop, since it does not
                ' depend on the rule.
                cellValue = Val(mValue(h3, 1))
                For Each Dic_item In Num_Dic.keys
                    Dim str_tmp As Object
                    str_tmp = Split(Dic_item, Chr(9))
                    condition = str_tmp(0)
                    mark = str_tmp(1)
                    ' Bounds are recovered at the first "-" after the first character, so a
                    ' leading minus sign on either bound is kept.
                    If str_tmp(0) Like "*-*" Then
                        ' For the key "-5-10", InStr from position 2 finds the dash at 3, so the
                        ' lower bound is Val("-5") = -5 and the upper bound is Val("10") = 10.
                        Dim p As Integer = InStr(2, str_tmp(0), "-")
                        lowerBound = Val(Strings.Left(str_tmp(0), p - 1))
                        upperBound = Val(Mid(str_tmp(0), p + 1))
                        Select Case cellValue
                            ' Case To includes both ends: for the range 100-500, the values 100,
                            ' 250 and 500 get the mark, but 500.5 does not.
                            Case lowerBound To upperBound
                                re_array(h3, 1) = mark
                        End Select
                    End If
            Next
        Next
        End With
        xlApp.Cells(1, re_col).resize(xlen).value = re_array
        Msgboxa("分类标记完成", 1)
        Exit Sub

L0:
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' Only cells that IsDate accepts are compared; any other cell keeps the value already in the
    ''' result column.
    ''' </summary>
    Public Sub 按日期分类()
        On Error GoTo L0
        Dim data_rng As Object
        Dim re_array(0, 0) As Object
        Dim cellValue As Date, upperBound As Date
        Dim h3 As Long
        Dim Dic_item As Object
        Dim lowerBound As Date

        data_rng = GetRng()
        If IsNothing(data_rng) Then
            Msgboxa("数据源所在列 中没有数据", 1)
            Exit Sub
        End If
        Dim re_col As Integer, mValue As Object
        Dim condition As String, mark As String
        re_col = ResultColumn_Com.SelectedIndex + 1
        mValue = data_rng.value
        Dim xlen As Long
        xlen = UBound(mValue)

        With xlApp.Cells(1, re_col).resize(xlen)
            re_array = .value
            For h3 = 1 To xlen
                If IsDate(mValue(h3, 1)) Then
                    ' DateValue drops the time of day, so a cell at 2019/8/31 18:00 still falls
                    ' inside a range ending 2019/8/31.
                    cellValue = DateValue(mValue(h3, 1))
                    For Each Dic_item In Date_Dic.keys
                        Dim str_tmp As Object
                        str_tmp = Split(Dic_item, Chr(9))
                        condition = str_tmp(0)
                        mark = str_tmp(1)
                        ' Bounds are split on "-"; dates are stored with "/" as the separator,
                        ' so they split back into the two bounds.
                        If str_tmp(0) Like "*-*" Then
                            ' The stored bounds are yyyy/M/d text, which DateValue reads back into
                            ' dates; both bounds are included by the Case To below.
                            lowerBound = DateValue(Split(str_tmp(0), "-")(0))
                            upperBound = DateValue(Split(str_tmp(0), "-")(1))
                            Select Case cellValue
                                Case lowerBound To upperBound
                                    re_array(h3, 1) = mark
                            End Select
                        End If
                Next
            End If
        Next
        End With
        xlApp.Cells(1, re_col).resize(xlen).value = re_array
        Msgboxa("分类标记完成", 1)
        Exit Sub

L0:
        Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' Double-clicking a rule moves its condition and mark back into that tab's input boxes for
    ''' editing, then removes it from the dictionary and from L1. The dictionary is chosen by the
    ''' tab caption rather than its index, so the captions must stay exactly 文本, 日期 and 数字.
    ''' </summary>
    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Dim mCheck, mText, mMark As String
                    mCheck = TabControl1.SelectedTab.Text
                    mText = .SelectedItems(0).SubItems(0).Text
                    mMark = .SelectedItems(0).SubItems(1).Text
                    Select Case mCheck
                        Case "文本"
                            Word_Text.Text = mText
                            Mark_Text.Text = mMark
                            ' The key is rebuilt from the row text, which matches because each row
                            ' was created from the same strings as its key.
                            Text_Dic.remove(mText & Chr(9) & mMark)
                        Case "日期"
                            ' Date text uses "/" only, so splitting at "-" gives exactly the start
                            ' and end dates.
                            StartDate_Com.Text = Split(mText, "-")(0)
                            EndDate_Com.Text = Split(mText, "-")(1)
                            MarkDate_Text.Text = mMark
                            Date_Dic.remove(mText & Chr(9) & mMark)
                        Case "数字"
                            StartNum_Com.Text = Split(mText, "-")(0)
                            EndNum_Com.Text = Split(mText, "-")(1)
                            MarkNum_Text.Text = mMark
                            Num_Dic.remove(mText & Chr(9) & mMark)
                    End Select
                    .Items.Remove(.SelectedItems(0))
                End If
            End If
        End With
    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The form Name is passed to ViewToolHelp.
        ViewToolHelp(Me.Name)
    End Sub
End Class
