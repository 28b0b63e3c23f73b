''' <summary>
''' A dialog for reordering, removing and clearing the list of frequently used tool names, and for
''' switching the quick toolbar on or off. On load, the names are read from the "UseToolName"
''' setting, which holds one name per line, and shown in a single-column list view. The move, remove
''' and clear actions only change the list view. Nothing in the list is stored until Button3 writes
''' it back and calls RefreshUseTool.
''' </summary>
Public Class a_常用工具排序
    Private Sub 常用工具排序_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen    '窗体出现位置
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        With L1
            .HeaderStyle = ColumnHeaderStyle.None
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .Columns.Add("表格名称", 500, HorizontalAlignment.Center)
            .HideSelection = False
        End With
        ' The checkbox is restored from the saved toolbar flag and is unchecked when nothing is
        ' stored.
        Bar_Chk.Checked = mGetSetting("快捷工具栏-显示", False)

        Call 加载列表()

    End Sub

    Sub 加载列表()
        Dim ARR
        Dim SHTName As String
        Dim x As Integer
        SHTName = mGetSetting("UseToolName", "")
        ' The method stops early on an empty setting because Split of an empty string returns one
        ' empty element, which would add a blank row.
        If SHTName = "" Then
            Exit Sub
        End If
        ' Chr(10) is the same separator that Button3 passes to Join, so saved lists load back
        ' unchanged.
        ARR = Split(SHTName, Chr(10))
        With L1
            For x = 0 To UBound(ARR)
                .Items.Add(ARR(x))
            Next
        End With
    End Sub

    ''' <summary>
    ''' 常用工具排序
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With Me.L1
            If .Items.Count > 0 AndAlso .SelectedItems.Count > 0 Then
                ' Only the first selected item moves. The code swaps the text of the two rows
                ' rather than the rows themselves, so the selection is moved by hand to follow the
                ' text. For example, with A, B, C and B selected at index 1, the result is B, A, C
                ' with index 0 selected.
                Dim selectIndex As Integer = .SelectedItems.Item(0).Index
                ' The item at index 0 cannot move up and is left where it is.
                If selectIndex > 0 Then
                    Dim tmpChar As String = .SelectedItems.Item(0).Text
                    .SelectedItems.Item(0).Text = .Items(selectIndex - 1).Text
                    .Items(selectIndex - 1).Text = tmpChar
                    .Items(selectIndex).Selected = False
                    .Items(selectIndex - 1).Selected = True
                End If
            End If
        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        With Me.L1
            If .Items.Count > 0 AndAlso .SelectedItems.Count > 0 Then
                Dim selectIndex As Integer = .SelectedItems.Item(0).Index
                ' The last item cannot move down.
                If selectIndex < .Items.Count - 1 Then
                    Dim tmpChar As String = .SelectedItems.Item(0).Text
                    .SelectedItems.Item(0).Text = .Items(selectIndex + 1).Text
                    .Items(selectIndex + 1).Text = tmpChar
                    .Items(selectIndex).Selected = False
                    .Items(selectIndex + 1).Selected = True
                End If
            End If
        End With
    End Sub
    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        With Me.L1
            If .Items.Count > 0 Then
                ' An item is removed only when exactly one row is selected.
                If .SelectedItems.Count = 1 Then
                    .Items.Remove(.SelectedItems.Item(0))
                End If
            End If
        End With
    End Sub
    Private Sub L1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The dictionary keys drop duplicate names. Assigning to an existing key keeps that key's
        ' first position, so A, B, A is saved as "A" and "B" on two lines.
        Dim xDictionary = CreateObject("scripting.dictionary")
        Dim SHTName As String
        Dim i As Integer
        With L1
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    SHTName = .Items(i).Text
                    xDictionary(SHTName) = 0
                Next
                mSaveSetting("UseToolName", Join(xDictionary.keys, Chr(10)))
            Else
                ' An empty list is saved only after the user confirms. If the user declines, the
                ' old stored list stays, though RefreshUseTool still runs.
                If MsgBox("常用工具列表中已无常用工具，是否保存应用结果", vbYesNo + vbInformation) = vbYes Then
                    mSaveSetting("UseToolName", "")
                End If
            End If
            RefreshUseTool()
        End With
        mSaveSetting("快捷工具栏-显示", Me.Bar_Chk.Checked)

    End Sub

    Private Sub Bar_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bar_Chk.CheckedChanged

    End Sub

    Private Sub Bar_Chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bar_Chk.Click
        ' Clicking the checkbox saves the flag at once and calls AddBar, without waiting for
        ' Button3.
        mSaveSetting("快捷工具栏-显示", Me.Bar_Chk.Checked)
        Globals.ThisAddIn.AddBar()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If MsgBox("是否清空常用工具列表", vbYesNo + vbInformation) = vbYes Then
            ' Clearing empties the list view only; the stored list is unchanged until Button3.
            Me.L1.Items.Clear()
        End If
    End Sub

End Class
