' Provides a quick-search form over the Excel application object. Loading restores the saved
' options and builds the list columns from the sheet's column titles. Any change to the term,
' match mode, case option or range reruns 加载列表, which walks Range.Find/FindNext over the chosen
' range and lists each hit's value, address and whole row. Double-clicking a row selects that cell
' and saves the options, and Button1 copies the list into a new workbook. maxC is set once at load
' and shared by the column build, the row fill and the export arrays, so all three use the same
' column count.
Imports stdole
Public Class 快速查找

    Dim mToolname As String
    Dim new_Share As New M_Share
    ''' <summary>
    ''' Count of data columns from GetMaxC. It fixes how many extra list columns exist and how many
    ''' cells are read per hit.
    ''' </summary>
    Dim maxC As Integer


    Private Sub 快速查找_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Me.DoubleClick
        Me.Dispose()
    End Sub
    Private Sub 快速查找_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        mToolname = Me.Name
        InitializationListView()
        With Range_Com
            .Items.AddRange(New Object() {"选定单元格", "当前工作表"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting(mToolname & "-查找范围", "当前工作表")
        End With

        With Find_Text
            Dim CBtext = Clipboard.GetText
            ' Clipboard text of 1 to 14 characters becomes the term, so a 20-character or empty
            ' clipboard falls back to the saved term. Setting Text raises TextChanged, which can
            ' start a search before Match_Com has items.
            If Len(CBtext) > 0 And Len(CBtext) < 15 Then
                .Text = CBtext
            Else
                .Text = mGetSetting(mToolname & "-查找内容", "")
            End If
        End With
        Case_Chk.Checked = mGetSetting(mToolname & "-区分大小写", False)

        With Match_Com
            .Items.AddRange(New Object() {"模糊查找", "完全匹配", "以关键字开头", "以关键字结尾"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' Selecting a match mode here raises SelectedIndexChanged, so a non-empty term is
            ' searched again with the mode applied.
            .Text = mGetSetting(mToolname & "-匹配方式", "模糊查找")
        End With



    End Sub
    Sub InitializationListView()
        '初始化创建列表列

        maxC = new_Share.GetMaxC(Nothing)
        Dim titlerng = new_Share.GetColumnTitle("", "")
        Dim clm, W As Integer
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True ' 允许整行选择
            .LabelEdit = False '允许编辑
            .View = View.Details
            .GridLines = True  '显示网格线
            ' The first two columns hold the found value and its address. SubItems(1) is read back
            ' as an address by L1_DoubleClick.
            .Columns.Add("单元格内容(双击跳转)", 250, HorizontalAlignment.Center)
            .Columns.Add("地址", 50, HorizontalAlignment.Center)
            ' Each extra column takes its width from the sheet's row-1 column width times 10,
            ' rounded to Integer. For example, 8.43 gives 84. Its title is titlerng(clm - 1)
            ' because the titles are zero-based.
            For clm = 1 To maxC
                W = xlApp.Cells(1, clm).ColumnWidth * 10
                .Columns.Add(titlerng(clm - 1), W, HorizontalAlignment.Left)
            Next

        End With

    End Sub

    Private Sub 快速查找_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        With L1
            ' Keeps the list filling the form, with fixed margins to the right and bottom.
            .Width = Me.Width - 30
            .Height = Me.Height - .Top - 50
        End With

    End Sub

    Sub saveset()
        mSaveSetting(mToolname & "-查找范围", Range_Com.Text)
        mSaveSetting(mToolname & "-查找内容", Find_Text.Text)
        mSaveSetting(mToolname & "-区分大小写", Case_Chk.Checked)
        mSaveSetting(mToolname & "-匹配方式", Match_Com.Text)
    End Sub

    Private Sub L1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Dim RngAddress As String = .SelectedItems(0).SubItems(1).Text
                    ' The stored address, such as "$B$7", is selected on the active sheet.
                    xlApp.Range(RngAddress).Select()
                End If
            End If

        End With
        ' The options are saved only here, so closing the form without a double-click keeps the
        ' previous saved values.
        saveset()
    End Sub

    Private Sub L1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles L1.SelectedIndexChanged
    End Sub

    Private Sub Find_Text_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Find_Text.DoubleClick
        If Find_Text.Text = "" Then
            ' Toggles the box. An empty box takes the active cell's value, and a filled box is
            ' cleared, which skips the search because the term is empty.
            Find_Text.Text = xlApp.ActiveCell.Value
        Else
            Find_Text.Text = ""
        End If

    End Sub

    Private Sub Find_Text_TextChanged(sender As System.Object, e As System.EventArgs) Handles Find_Text.TextChanged
        If Find_Text.Text <> "" Then
            加载列表()
        End If

    End Sub

    Sub 加载列表()
        '加载查找数据到列表，
        On Error GoTo Err_runsub

        Dim aa As Integer
        Dim a As Long
        Dim rng As Object
        Dim b As String, c As String
        Dim i As Long
        Dim e As Integer
        Dim fn As String '查找内容
        Dim matchCase As Boolean
        fn = Find_Text.Text
        c = fn
        matchCase = Case_Chk.Checked
        ' A multi-cell selection overrides Range_Com and is always searched.
        If xlApp.Selection.count > 1 Then
            rng = new_Share.GetSelectToRng(Nothing)
        Else

            Select Case Range_Com.Text
                Case "选定单元格"
                    rng = new_Share.GetSelectToRng(Nothing)
                Case "当前工作表"
                    rng = new_Share.GetUsedToRng(Nothing)
            End Select
        End If
        ' Find is called with lookat 1 (whole cell), so the wildcards decide the mode. For the
        ' term abc, fuzzy gives "*abc*" (any cell containing abc), starts-with gives "abc*", and
        ' ends-with gives "*abc".
        Select Case Match_Com.Text
            Case "模糊查找"
                fn = "*" & fn & "*"
            Case "完全匹配"
                fn = fn
            Case "以关键字开头"
                fn = fn & "*"
            Case "以关键字结尾"
                fn = "*" & fn
        End Select


        ' aa counts hits whose value equals the raw term c, and those rows are tinted MistyRose.
        aa = 0
        L1.Items.Clear()
        With rng
            Dim firstAddress As Object = .Find(fn, lookat:=1, MatchCase:=matchCase)
            If Not firstAddress Is Nothing Then


                With L1
                    b = firstAddress.Address
                    ' The loop repeats FindNext until it returns to the first address b. Every hit
                    ' increments a, but only the first 500 are added. With 730 hits, for example,
                    ' 500 rows are shown and the message reports 730.
                    Do
                        a = a + 1
                        If a < 501 Then
                            Dim d As Long = firstAddress.Row
                            e = firstAddress.Column
                            Dim ic As String = firstAddress.value
                            Dim aa1 As String = firstAddress.address
                            Dim List1 As ListViewItem = .Items.Add(ic)
                            List1.SubItems.Add(aa1)
                            For i = 1 To maxC
                                ' The row values are read through xlApp.Cells, so they come from
                                ' the same row number on the active sheet.
                                List1.SubItems.Add(xlApp.Cells(d, i).value)
                            Next
                            If ic = c Then
                                aa = aa + 1
                                List1.BackColor = Color.MistyRose
                            End If
                            List1 = Nothing

                        End If
                        firstAddress = rng.FindNext(firstAddress)
                    Loop While Not firstAddress Is Nothing And firstAddress.Address <> b
                End With
                ' Excel keeps the LookAt and MatchCase of the last Find, so a dummy search with
                ' part matching and no case sensitivity replaces the whole-cell setting used
                ' above.
                firstAddress.Find("", lookat:=2, MatchCase:=False)
                If a > 500 Then
                    ts.Text = "搜到【" & a & "】条,显示是前500条  " & aa & "条完全匹配"
                Else
                    ts.Text = "搜到【" & a & "】条  " & aa & "条完全匹配"
                End If
                ts.ForeColor = ColorTranslator.FromHtml("#0000FF")
                Find_Text.Focus()
            Else
                ts.Text = "未搜到数据"
                ts.ForeColor = ColorTranslator.FromHtml("#FF0000")
            End If
        End With
        Exit Sub
Err_runsub:
        ' On any error the message is shown and the same reset is made. The list keeps whatever
        ' rows were added before the failure.
        ts.Text = Err.Description
        ts.ForeColor = ColorTranslator.FromHtml("#FF0000")
        ' The error path uses the same dummy Find on A1 to replace the stored search settings.
        xlApp.Range("A1").Find("", LookAt:=2, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False)

    End Sub

    Private Sub Match_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Match_Com.SelectedIndexChanged
        If Find_Text.Text <> "" Then
            加载列表()
        End If

    End Sub

    Private Sub Case_Chk_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Case_Chk.CheckedChanged
        If Find_Text.Text <> "" Then
            加载列表()
        End If

    End Sub

    Private Sub Range_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Range_Com.SelectedIndexChanged
        If Find_Text.Text <> "" Then
            加载列表()
        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        '导出到新工作簿

        If L1.Items.Count = 0 Then
            Msgboxa("搜索列表中没有内容", 1)
        Else

            Dim colW() As Object
            Dim rng2(0, 0) As Object
            Dim rng(0, 0) As Object
            ReDim colW(0)
            Dim i2, k, I3 As Integer
            Dim j As Object
            j = new_Share.GetColumnTitle("", "")
            With L1
                I3 = .Items.Count

                ' Upper bounds make the array I3+1 rows by maxC+3 columns. Only the first maxC+2
                ' columns of the first I3 rows are filled, and the Resize at the write keeps just
                ' that part.
                ReDim rng(I3, maxC + 2)
                For i2 = 0 To I3 - 1
                    For k = 0 To .Columns.Count - 1
                        rng(i2, k) = .Items(i2).SubItems(k).Text
                    Next
                Next
            End With

            xlApp.Workbooks.Add()
            ' The header row has the two fixed titles followed by the sheet's column titles.
            ReDim Preserve rng2(0, maxC + 2)
            ReDim colW(maxC + 2)

            rng2(0, 0) = "查找到的内容"
            colW(0) = 25

            rng2(0, 1) = "单元格地址"
            colW(1) = 15
            For i2 = 1 To maxC
                rng2(0, i2 + 1) = j(i2 - 1)
                colW(i2 + 1) = L1.Columns(i2 - 1).Width / 10
            Next

            xlApp.ScreenUpdating = False
            ' The header row gets a grey fill and bold text across all maxC+2 columns.
            With xlApp.Range("A1").Resize(, maxC + 2)
                .Value = rng2
                .Interior.Color = 15921906
                .Font.Bold = True

            End With

            For i2 = 1 To maxC
                xlApp.Cells(1, i2).ColumnWidth = colW(i2 + 1)
            Next
            ' Writing the whole array in one Value assignment avoids a cell-by-cell loop through
            ' interop.
            xlApp.Range("A2").Resize(I3, maxC + 2).Value = rng

            xlApp.ScreenUpdating = True
        End If

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Close_Btn_Click(sender As System.Object, e As System.EventArgs) Handles Close_Btn.Click
        ' Closing releases the form without saving the options.
        Me.Dispose()
    End Sub
End Class
