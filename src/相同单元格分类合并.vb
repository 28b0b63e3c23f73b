''' <summary>
''' A form that groups the active sheet's rows by the values in the checked columns and joins the
''' chosen column's values within each group using a chosen separator. The grouped result goes to a
''' new workbook. On load, both the checkbox list and the merge-column dropdown are filled from the
''' same column titles. The dropdown starts on the active cell's column, and the separator starts
''' from a stored setting. The button runs 开始合并, which builds one dictionary entry per distinct
''' group and then splits each entry back into output columns.
''' </summary>
Public Class 相同单元格分类合并
    Dim new_Share As New M_Share
    Private Sub 相同单元格分类合并_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        Dim AllColumn
        '载入标题可选列，用于选择分类的列
        AllColumn = new_Share.GetColumnTitle("", "")
        '预载数据
        With Group_Chklist
            .Items.AddRange(AllColumn)
        End With
        With MergColumn_Com
            .Items.AddRange(AllColumn)
            ' The title list is zero-based, so the one-based active column number is reduced by
            ' one to select its title.
            .Text = AllColumn(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With JoinText_Com
            .Items.AddRange(New Object() {"空格", "换行符", "、", "，", "；", "\"})

            .Text = mGetSetting("相同单元格分类合并_连接符", "空格")
        End With
    End Sub
    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        开始合并()
    End Sub
    Sub 开始合并()
        Dim y As Long
        Dim Dic1, Dic2, OutAll1(0, 0)
        Dim rng1
        Dic1 = CreateObject("scripting.dictionary")
        Dic2 = CreateObject("scripting.dictionary")
        '先把用户选择的列字段显示信息，放入字典1

        Dim MergColumn As Integer, i As Long, ss As String
        Dim nn, rr_tmp As String, arrs
        Dim UboundY As Long, AllData
        Dim jj As Integer, ii As Integer
        Dim OutAll
        Dim nArr As Object
        ' SelectedIndex is zero-based, so adding one gives the sheet's column number.
        MergColumn = MergColumn_Com.SelectedIndex + 1
        ' Only the two named choices are turned into real characters; every other choice is used
        ' exactly as typed.
        ss = Replace(Replace(JoinText_Com.Text, "空格", " "), "换行符", vbLf)
        rng1 = new_Share.GetSelectColumnToRng(MergColumn, Nothing)
        If rng1 Is Nothing Then
            M_Main.Msgboxa("需合并的列中没有内容", 1)
            Exit Sub
        End If
        AllData = rng1.Value
        '主要是使用窗体属性中的CheckBox属性
        With Group_Chklist
            For i = 0 To .Items.Count - 1 Step 1
                If .GetItemChecked(i) = True Then
                    ' The "A" key only keeps entries distinct; the stored one-based column
                    ' numbers, in list order, are what later index OutAll.
                    Dic1("A" & i + 1) = i + 1
                End If
            Next
        End With
        If Dic1.count = 0 Then
            M_Main.Msgboxa("分类列未选择", 1)
            Exit Sub
        End If
        UboundY = UBound(AllData, 1)
        ii = new_Share.GetMaxC(Nothing)
        ' Row i of AllData is paired with row i of this block from A1.
        OutAll = xlApp.Range("a1").Resize(UboundY, ii).Value
        arrs = Dic1.items
        '开始第一步，遍历所有的内容，构建A的数据
        For i = 1 To UboundY Step 1
            nn = ""
            rr_tmp = AllData(i, 1)
            '遍历数据表
            For jj = 0 To UBound(arrs)
                If jj = 0 Then
                    ' With columns 1 and 3 checked and values X and Y, the key becomes "X" & vbTab
                    ' & "Y".
                    nn = OutAll(i, Val(arrs(jj)))
                Else
                    nn = nn & vbTab & OutAll(i, Val(arrs(jj)))
                End If
            Next

            ' A new entry stores the key, a tab and the value, so the group columns travel with
            ' it; later rows append the separator and value, for example "X\tY\t5、7".
            If Dic2.exists(nn) = True Then
                '合并单元格
                Dic2(nn) = Dic2(nn) & ss & rr_tmp
            Else
                Dic2(nn) = nn & vbTab & rr_tmp
            End If
        Next
        If Dic2.Count > 0 Then
            arrs = Dic2.items
            nArr = Split(arrs(0), vbTab)
            ' The output width is taken from the first entry's split.
            ii = UBound(nArr)
            ReDim OutAll1(UBound(arrs), ii) '二维数组

            For y = 0 To UBound(arrs)
                nArr = Split(arrs(y), vbTab)
                For jj = 0 To ii Step 1
                    OutAll1(y, jj) = nArr(jj)
                Next
            Next
            xlApp.Workbooks.Add()
            ' When the loop ends, y is one past the last index, which equals the entry count and
            ' matches the rows of OutAll1.
            xlApp.Range("A1").Resize(y, ii + 1).Value = OutAll1
            M_Main.Msgboxa("合并完成", 1)
            Me.Dispose()
        End If

    End Sub


    Private Sub MergColumn_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles MergColumn_Com.SelectedIndexChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
