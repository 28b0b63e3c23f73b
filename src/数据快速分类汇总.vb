''' <summary>
''' Builds an Excel pivot-table summary of the active sheet's used range. On load, two combo boxes
''' are filled with the column titles. The user adds grouping columns to L1 and value columns to L2,
''' and the menu items set each L2 row's calculation. condition_Dic holds L1's titles so a grouping
''' column cannot be added twice. Start_Btn checks that both lists are non-empty, then 生成汇总 adds a
''' sheet, creates a pivot cache and table, adds row fields in L1 order and data fields in L2 order,
''' and formats the result; on error it deletes the new sheet.
''' </summary>
Public Class 数据快速分类汇总
    Dim new_Share As New M_Share
    ''' <summary>
    ''' condition_Dic keys are the L1 titles after tag stripping; only the keys matter. Both
    ''' dictionaries are late-bound and stay unset until the Load handler runs.
    ''' </summary>
    Dim condition_Dic, Summary_Dic
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    Private Sub 数据快速分类汇总_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        condition_Dic = CreateObject("scripting.dictionary")
        Summary_Dic = CreateObject("scripting.dictionary")

        Call InitializationListView()

        Dim Rng1 As Object, TitleColumnCount As Integer
        ' ActiveCell.Column is 1-based and the title array is read 0-based, so with the active
        ' cell in column C (3) the condition box shows Rng1(2), that column's title, and the
        ' summary box shows Rng1(3), the next column's title.
        Rng1 = new_Share.GetColumnTitle("", "")
        TitleColumnCount = M_Main.xlApp.ActiveCell.Column

        With condition_Com
            .Items.AddRange(Rng1)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = Rng1(TitleColumnCount - 1)
        End With

        With Summary_Com
            .Items.AddRange(Rng1)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = Rng1(TitleColumnCount)
        End With
    End Sub
    '初始化列表
    Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("条件所在列-双击删除", 400, HorizontalAlignment.Center)
            ' A zero-width column keeps the 1-based column number hidden in each row.
            .Columns.Add("列号", 0, HorizontalAlignment.Center)
        End With

        With L2
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("需汇总的列-双击删除", 200, HorizontalAlignment.Center)
            .Columns.Add("列号", 0, HorizontalAlignment.Center)
            .Columns.Add("计算方式-右键更换", 120, HorizontalAlignment.Center)
        End With
    End Sub

    '移除
    Private Sub L2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L2.DoubleClick
        With L2
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                .SelectedItems(0).Remove()
            End If
        End With
    End Sub

    Private Sub L2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L2.SelectedIndexChanged

    End Sub

    '添加到L1
    Private Sub AddtoL1_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddtoL1_Btn.Click
        Dim index = condition_Com.SelectedIndex
        ' Only entries before the last six items are accepted: with 16 items, indices 0 to 9 pass
        ' and 10 to 15 show the message. An empty selection gives -1, which also passes the test.
        If index < (condition_Com.Items.Count - 6) Then
            ' Any 【…】 tag is stripped so the text matches the pivot field name looked up later in
            ' 生成汇总.
            Dim Text = M_Main.Reg.RegexReplace(condition_Com.SelectedItem.ToString, "【[^】]+】", "") '标题文本
            If False Then
                M_Main.Msgboxa("标题列必须是有标题的", 1)
                Exit Sub
            End If
            ' The duplicate check applies to grouping columns only, because a pivot field can hold
            ' only one row position.
            If condition_Dic.exists(Text) = True Then
                M_Main.Msgboxa("当前列已添加", 1)
                Exit Sub
            End If
            ' Removing the L1 row by double-click also removes this key, so the column can be
            ' added again.
            condition_Dic(Text) = 0
            '添加到列表   删除时要注意
            With L1.Items.Add(Text)
                .SubItems.Add(condition_Com.SelectedIndex + 1)
            End With
        Else
            M_Main.Msgboxa("选定列中没有数据", 1)
        End If
    End Sub

    '添加到L2
    Private Sub AddtoL2_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddtoL2_Btn.Click
        Dim index = Summary_Com.SelectedIndex
        ' This uses the same six-item cut-off as AddtoL1_Btn_Click but shows no message, and it
        ' has no duplicate check, so one column may be summarised several ways.
        If index < (Summary_Com.Items.Count - 6) Then
            Dim Text = M_Main.Reg.RegexReplace(Summary_Com.SelectedItem.ToString, "【[^】]+】", "") '标题文本
            If False Then
                M_Main.Msgboxa("标题列必须是有标题的", 1)
                Exit Sub
            End If
            With L2.Items.Add(Text)
                .SubItems.Add(Summary_Com.SelectedIndex + 1)
                ' New value columns default to sum until changed from the menu.
                .SubItems.Add("求和")
            End With
        End If
    End Sub


    Private Sub 平均值ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 平均值ToolStripMenuItem.Click, 计数ToolStripMenuItem.Click, 求和ToolStripMenuItem.Click
        With L2
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                ' A ToolStripMenuItem's ToString returns its Text, so the menu caption itself is
                ' stored and later matched in the Select Case of 生成汇总.
                Dim index As String = sender.ToString
                .SelectedItems(0).SubItems(2).Text = index
            Else
                M_Main.Msgboxa("请选择要更换计算方式的列", 1)
            End If
        End With
    End Sub

    '删除条件列
    Private Sub L1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                ' The text is read before Remove so the matching dictionary key can still be
                ' deleted afterwards.
                Dim itemText As String = .SelectedItems(0).Text
                .SelectedItems(0).Remove()
                condition_Dic.remove(itemText)
            End If
        End With
    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub Start_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start_Btn.Click
        If L1.Items.Count = 0 Then
            M_Main.Msgboxa("条件列列表不能为空", 1)
        ElseIf L2.Items.Count = 0 Then
            M_Main.Msgboxa("汇总列列表不能为空", 1)
        Else
            生成汇总()
        End If
    End Sub
    '执行汇总
    Sub 生成汇总()
        On Error GoTo ErrorHandler
        M_Main.xlApp.ScreenUpdating = False
        Dim SummaryType
        Dim SummaryName As String
        Dim Sht1
        Dim Sht1name As String

        '数据源区域引用
        SummaryName = "'" & Replace(M_Main.xlApp.ActiveSheet.name, "'", "''") & "'!" & new_Share.GetUsedToRng(Nothing).address
        '新表名称
        Sht1name = "数据分类汇总" & M_Main.xlApp.Sheets.Count

        ' Sheets.Add makes the new sheet active, so the source reference and the table name (built
        ' from the count before adding) must be computed first. The sheet name is quoted with
        ' apostrophes doubled, e.g. a'b becomes 'a''b'.
        Sht1 = M_Main.xlApp.Sheets.Add()
        ' The table is placed at row 3, column 1 of the new sheet and named Sht1name, which the
        ' loops below use to look it up.
        M_Main.xlApp.ActiveWorkbook.PivotCaches.Create(SourceType:=Microsoft.Office.Interop.Excel.XlPivotTableSourceType.xlDatabase, SourceData:=SummaryName, Version:=2).CreatePivotTable(Sht1.name & "!R3C1", Sht1name, DefaultVersion:=2)

        '第一排列字段
        With L1
            For i As Integer = 0 To .Items.Count - 1
                With Sht1.PivotTables(Sht1name).PivotFields(.Items(i).Text)
                    ' 1 is xlRowField. Position i + 1 keeps the L1 order as the left-to-right row
                    ' order.
                    .Orientation = 1
                    .Position = i + 1
                End With
            Next
        End With

        '第一排值字段
        With L2
            For i As Integer = 0 To .Items.Count - 1
                Dim caption As String = .Items(i).Text
                Dim Function2 As String = .Items(i).SubItems(2).Text
                Select Case Function2
                    Case "求和"
                        ' -4157, -4106 and -4112 are Excel's xlSum, xlAverage and xlCount.
                        SummaryType = -4157
                    Case "平均值"
                        SummaryType = -4106
                    Case "计数"
                        SummaryType = -4112
                End Select
                With Sht1.PivotTables(Sht1name).AddDataField(Sht1.PivotTables(Sht1name).PivotFields(caption))
                    ' Prefixing the function and index keeps captions distinct when the same
                    ' column is added twice, and keeps them different from the source field name.
                    .caption = Function2 & i & ":" & caption
                    .Function = SummaryType
                End With
            Next
        End With

        '定制透视表格式
        With Sht1.PivotTables(Sht1name)
            .InGridDropZones = True
            ' 1 is xlTabularRow, which puts each row field in its own column.
            .RowAxisLayout(1)
            .MergeLabels = True
            For i As Integer = 0 To L1.Items.Count - 1
                With .PivotFields(L1.Items(i).Text)
                    ' Twelve False values switch off every subtotal type for each grouping field.
                    .Subtotals = {False, False, False, False, False, False, False, False, False, False, False, False}
                End With
            Next
            ' With two or more data fields Excel adds a Values field. Moving it to the columns (2)
            ' at position 1 lays the measures side by side.
            If L2.Items.Count > 1 Then
                With .DataPivotField
                    .Orientation = 2
                    .Position = 1
                End With
            End If
        End With
        M_Main.xlApp.ScreenUpdating = True
        M_Main.Msgboxa("汇总完成" & vbLf & "1、如需调整顺序可手动拖动标题" & vbLf & "2、双击对应数字可以查看详细数据", 3)
        Me.Dispose()
        Exit Sub
' Sht1 stays Nothing if the failure came before the sheet was added. Alerts are suppressed so the
' delete does not ask for confirmation.
ErrorHandler:
        M_Main.xlApp.ScreenUpdating = True
        If Sht1 IsNot Nothing Then
            M_Main.xlApp.DisplayAlerts = False
            Sht1.Delete()
            M_Main.xlApp.DisplayAlerts = True
        End If
        M_Main.Msgboxa(Err.Description, 1)
    End Sub

End Class
