''' <summary>
''' A Windows Forms tool that lists the cells in one chosen column of the active Excel sheet whose
''' text is longer than a threshold, then lets the user jump to a listed cell or export the list to
''' a new workbook. Changing the column, changing the threshold or releasing a key in the threshold
''' box runs 开始检查, which refills List1 with row, length and text. 跳转单元格 and 导出结果 both read back what
''' is currently in List1. The threshold is saved under the form's name after each check and
''' restored on load.
''' </summary>
Public Class 检查单元格字数

    Dim new_Share As New M_Share
    Dim mToolName As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        mToolName = MyBase.Name

        InitializationListView()
        Dim mArr = new_Share.GetColumnTitle("", "")
        ' Default is 255 when nothing is saved yet. This runs before Column_Com has items, so the
        ' ValueChanged handler it fires returns early through its SelectedIndex guard.
        Len_Nud.Value = mGetSetting(mToolName & "_超出字数", 255)
        With Column_Com
            .Items.AddRange(mArr)
            ' Worksheet columns are 1-based and combo items 0-based, so an active cell in column C
            ' (3) selects mArr(2). Setting Text can select a matching item, which fires
            ' SelectedValueChanged and runs a check right away.
            .Text = mArr(xlApp.ActiveCell.Column - 1)
        End With
    End Sub

    Public Sub InitializationListView()
        With List1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("行号", 50, HorizontalAlignment.Left)
            .Columns.Add("字数", 50, HorizontalAlignment.Left)
            .Columns.Add("内容(双击跳转)", 300, HorizontalAlignment.Left)
        End With
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ViewToolHelp(MyBase.Name)
    End Sub

    Sub 开始检查()
        ' Converts the zero-based combo index back to a 1-based column number.
        Dim mCol As Integer = Column_Com.SelectedIndex + 1
        Dim mRng = new_Share.GetSelectColumnToRng(mCol, Nothing)
        Dim mLen As Integer = Len_Nud.Value

        If mRng Is Nothing Then Msgboxa("选定列所在单元格中没有内容", 1) : Exit Sub
        Dim mVal = mRng.value
        Dim modelCount As Long
        Dim mUbound As Long = UBound(mVal)

        With List1
            .Items.Clear()
            Dim mRowIdx As Long = 1
            While mRowIdx <= mUbound
                ' The range value is read as a 2-D array indexed from 1. Len returns 0 for an
                ' empty cell, so empty cells are never listed.
                Dim mStr As String = mVal(mRowIdx, 1)
                Dim mStrLen As Integer = Len(mStr)
                ' The comparison is strict: with a threshold of 255, a 256-character cell is
                ' listed and a 255-character cell is not.
                If mStrLen > mLen Then
                    modelCount += 1
                    ' The first column stores the array row index as text, which 跳转单元格 later
                    ' parses with Val.
                    With .Items.Add(CStr(mRowIdx))
                        .SubItems.Add(CStr(mStrLen))
                        .SubItems.Add(mStr)
                    End With
                End If
                mRowIdx += 1
            End While
        End With

        ts.Text = "共找到 " & modelCount & " 个单元格"
        ' The threshold is saved only when a check reaches this point, not when it exits early for
        ' an empty range.
        mSaveSetting(mToolName & "_超出字数", Len_Nud.Value)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        导出结果()
    End Sub


    Sub 导出结果()
        Dim mArr(0, 0) As Object
        Dim mRowIdx As Integer, mRowCount As Integer
        With List1
            mRowCount = .Items.Count
            If mRowCount = 0 Then Msgboxa("列表中没有内容", 1) : Exit Sub

            ' Zero-based bounds give one row per list item and three columns, matching the Resize
            ' below.
            ReDim mArr(mRowCount - 1, 2)
            While mRowIdx <= mRowCount - 1
                mArr(mRowIdx, 0) = .Items(mRowIdx).Text
                mArr(mRowIdx, 1) = .Items(mRowIdx).SubItems(1).Text
                mArr(mRowIdx, 2) = .Items(mRowIdx).SubItems(2).Text
                mRowIdx += 1
            End While
        End With

        xlApp.ScreenUpdating = False
        xlApp.Workbooks.Add()
        ' Data starts at A2 so that row 1 is free for the headers written next.
        xlApp.Range("a2").Resize(mRowCount, 3).Value = mArr

        With xlApp.Range("A1:c1")
            .Value = {"行数", "字数", "内容"}
            .ColumnWidth = 80
            .EntireColumn.AutoFit()
            .Font.Bold = True
        End With

        With xlApp.Cells
            .WrapText = True
            .EntireRow.AutoFit()
            .EntireColumn.AutoFit()
        End With

        xlApp.ScreenUpdating = True
        Msgboxa("导出完成", 1)
        ' The form closes itself once the export has finished.
        Dispose()
    End Sub

    Private Sub Column_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Column_Com.SelectedIndexChanged

    End Sub

    Private Sub Column_Com_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Column_Com.SelectedValueChanged
        开始检查()
    End Sub

    Private Sub Len_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Len_Nud.ValueChanged
        ' Skips the check while no column is selected yet.
        If Column_Com.SelectedIndex < 0 Then Exit Sub
        开始检查()
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        跳转单元格()
    End Sub

    Sub 跳转单元格()
        Dim mRow As Long, mCol As Integer
        With List1
            If .SelectedItems.Count = 1 Then
                mRow = Val(.SelectedItems(0).Text)
                mCol = Column_Com.SelectedIndex + 1
                xlApp.Cells(mRow, mCol).select()
            End If
        End With
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reruns the check on each key release, so a typed threshold takes effect without leaving the
    ''' box.
    ''' </summary>
    Private Sub Len_Nud_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Len_Nud.KeyUp
        开始检查()
    End Sub
End Class
