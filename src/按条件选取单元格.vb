''' <summary>
''' Lets the user pick cells on the active worksheet of xlApp by a text or numeric condition, then
''' selects the matches, can recolor them, and remembers the form's choices. Form1_Load fills the
''' four drop-down lists and restores earlier entries through mGetSetting, and the two buttons run
''' 按文本选取单元格 or 按数值选取单元格. Each search builds the search range and gathers matching cells into one
''' Union. When something matches, it saves the searched range with SaveToXmlRng before selecting
''' the matches, then calls 标颜色 on the new Selection and SetOnUndo. After a search that raises no
''' error, 存储值 writes the entries back with mSaveSetting.
''' </summary>
Public Class 按条件选取单元格
    '按条件选择单元格
    Private new_Share As New M_Share

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        With Me.TextCondition_Com
            .Items.AddRange(New Object() {"等于", "不等于", "包含", "不包含", "开头是", "结尾是", "开头不是", "结尾不是"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' Each key read here is written back under the same name by 存储值, so the form reopens
            ' with the last run's choices; the second argument is the default on first use.
            .Text = mGetSetting("按条件选取单元格_文本条件", "等于")
        End With
        ' The text box defaults to the active cell's value when no setting has been saved yet.
        Me.Text_Text.Text = mGetSetting("按条件选取单元格_文本内容", xlApp.ActiveCell.Value)
        With Me.NumCondition_Com
            .Items.AddRange(New Object() {"等于", "大于", "小于", "大于等于", "小于等于", "不等于", "在...之间", "不在...之间", "平均值", "最大值", "最小值", "最多值"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting("按条件选取单元格_数值条件", "等于")
        End With
        ' Val keeps only a leading number, so an active cell holding "12kg" gives 12 and one
        ' holding "abc" gives 0.
        Me.Num_Text.Text = mGetSetting("按条件选取单元格_数值内容", Val(xlApp.ActiveCell.Value))
        With Me.FontColor_Com
            .Items.AddRange(New Object() {"无", "红色", "蓝色", "黄色", "绿色", "梅红色", "白色", "黑色"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting("按条件选取单元格_字体颜色", "无")
        End With
        With Me.InteriorColor_Com
            .Items.AddRange(New Object() {"无", "红色", "蓝色", "黄色", "绿色", "梅红色", "白色", "黑色"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Text = mGetSetting("按条件选取单元格_填充颜色", "无")
        End With
        ' A multi-cell selection presets the scope to the selection; a single cell presets the
        ' whole sheet.
        If xlApp.Selection.Count > 1 Then
            Me.Select_Rb.Checked = True
        Else
            Me.All_Rb.Checked = True
        End If
    End Sub

    Private Sub TextSelect_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSelect_Btn.Click
        Call Me.按文本选取单元格()
    End Sub

    ''' <summary>
    ''' Reads the scope and the text condition and turns the condition into a Like pattern. It then
    ''' collects each non-empty cell whose displayed text matches the pattern, or fails to match it
    ''' for the negated conditions.
    ''' </summary>
    Public Sub 按文本选取单元格()
        '按文本选择
        On Error GoTo List2
        Dim rng As Object
        If Me.Select_Rb.Checked Then
            ' A single selected cell counts as no selection, so the search falls through to the
            ' whole-sheet block at List0.
            If xlApp.Selection.Count = 1 Then GoTo List0
            ' Intersecting with UsedRange stops a whole-column or whole-sheet selection from being
            ' scanned cell by cell past the data.
            rng = xlApp.Intersect(xlApp.Selection, xlApp.ActiveSheet.UsedRange)
            GoTo List1
        End If
List0:
        Dim arr As Long, brr As Integer
        arr = new_Share.GetMaxR(Nothing)
        brr = new_Share.GetMaxC(Nothing)
        ' Whole-sheet scope is a rectangle anchored at A1, sized by the row and column counts from
        ' GetMaxR and GetMaxC.
        rng = xlApp.Range("A1").Resize(arr, brr)
List1:
        Dim conditionType As String, myText_Text As String
        Dim targetText As String, conditionText As String, tmpRng As Object, newRng_A As Object
        Dim tmpTitle As String, tmpNum As Long
        conditionType = Me.TextCondition_Com.Text
        myText_Text = Me.Text_Text.Text
        If conditionType = "" Then
            Msgboxa("条件不能为空", 1)
            Exit Sub
        End If
        If myText_Text = "" Then
            Msgboxa("文本内容不能为空", 1)
            Exit Sub
        End If
        ' Each pair of conditions shares one pattern. For the text ab, 等于 and 不等于 give ab, 包含 and
        ' 不包含 give *ab*, 开头是 and 开头不是 give ab*, and 结尾是 and 结尾不是 give *ab. Characters such as ?, #
        ' or [ typed in the box also act as Like wildcards.
        Select Case True
            Case conditionType Like "*等于"
                conditionText = myText_Text
            Case conditionType Like "*包含"
                conditionText = "*" & myText_Text & "*"
            Case conditionType Like "开头*"
                conditionText = myText_Text & "*"
            Case conditionType Like "结尾*"
                conditionText = "*" & myText_Text
        End Select
        ' Every negated item has 不 in its name, so this one test picks the loop that keeps
        ' non-matching cells.
        If conditionType Like "*不*" Then
            '不等于 不包含 不是开头 不是结尾
            For Each tmpRng In rng
                With tmpRng
                    ' Both loops skip empty cells, so a 不等于 search never selects blanks.
                    If Len(.Value) > 0 Then
                        ' Matching uses .Text, the displayed text, so a number formatted as 1,000
                        ' is compared as 1,000, not 1000.
                        targetText = .Text
                        If targetText Like conditionText Then
                        Else
                            tmpNum = tmpNum + 1
                            If newRng_A Is Nothing Then
                                newRng_A = tmpRng
                            Else
                                newRng_A = xlApp.Union(newRng_A, tmpRng)
                            End If
                        End If
                    End If
                End With
            Next
        Else
            For Each tmpRng In rng
                '等于 包含 开头是 结尾是
                With tmpRng
                    If Len(.Value) > 0 Then
                        targetText = .Text
                        If targetText Like conditionText Then
                            tmpNum = tmpNum + 1
                            If newRng_A Is Nothing Then
                                newRng_A = tmpRng
                            Else
                                newRng_A = xlApp.Union(newRng_A, tmpRng)
                            End If
                        End If
                    End If
                End With
            Next
        End If

        If newRng_A Is Nothing = False Then
            ' The searched range is saved before the selection changes. 标颜色 must run after Select
            ' because it colors whatever xlApp.Selection is.
            SaveToXmlRng(rng)
            newRng_A.Select()
            Msgboxa("在【指定范围】中，共有【" & tmpNum & "】个符合条件的单元格", 1)
            标颜色()
            SetOnUndo()
        Else
            Msgboxa("未找到符合条件的单元格", 1)
        End If
        存储值()
        xlApp.ScreenUpdating = True
        ' The form closes after a run only when the 参数设置_窗体自动关闭 setting is True, which is its
        ' default.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub
List2:
        ' Any runtime error in the search jumps here: the error text is shown, screen updating is
        ' restored, and 存储值 is not reached.
        Msgboxa(Err.Description, 1)
        xlApp.ScreenUpdating = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Uses the same scope logic as the text search, but compares numeric cell values against a
    ''' comparison, a statistic of the range, or an inclusive interval.
    ''' </summary>
    Public Sub 按数值选取单元格()
        '按数值选择
        On Error GoTo List2
        Dim rng As Object
        If Me.Select_Rb.Checked Then
            If xlApp.Selection.Count = 1 Then GoTo List0
            rng = xlApp.Intersect(xlApp.Selection, xlApp.ActiveSheet.UsedRange)
            GoTo List1
        End If
List0:
        Dim arr As Long, brr As Integer
        arr = new_Share.GetMaxR(Nothing)
        brr = new_Share.GetMaxC(Nothing)
        rng = xlApp.Range("A1").Resize(arr, brr)
List1:
        Dim conditionType As String, myNum_Text As String
        Dim targetNum As String, conditionText As String, tmpRng As Object
        Dim conditionNum As Object, conditionNum2 As Object, tmpNum As Long, newRng_A As Object
        Dim myNum As Object, cellNum As Object
        conditionType = Me.NumCondition_Com.Text
        myNum_Text = Me.Num_Text.Text
        If conditionType = "" Then
            Msgboxa("条件不能为空", 1)
            Exit Sub
        End If
        ' Only the conditions whose names contain 值 (平均值, 最大值, 最小值, 最多值) work out their target
        ' from the range, so only they may run with an empty number box.
        If InStr(conditionType, "值") = 0 And myNum_Text = "" Then
            Msgboxa("数值内容不能为空", 1)
            Exit Sub
        End If
        ' An interval needs a digit on each side of a hyphen, such as 1-3; "10 - 20" with spaces
        ' fails this check.
        If InStr(conditionType, "间") > 0 And myNum_Text Like "*#-#*" = False Then
            Msgboxa("条件选了...之间 数值内容应为 数字-数字 格式 如1-3", 1)
            Exit Sub
        End If
        ' Only the six comparison items contain 于. The patterns below have no wildcards, so Like
        ' acts as an exact match and 大于等于 is not caught by the 大于 case.
        If conditionType Like "*于*" Then
            Select Case True '开始 真假制判断
                Case conditionType = "等于"
                    conditionText = "="
                Case conditionType Like "不等于"
                    conditionText = "<>"
                Case conditionType Like "大于"
                    conditionText = ">"
                Case conditionType Like "小于"
                    conditionText = "<"
                Case conditionType Like "小于等于"
                    conditionText = "<="
                Case conditionType Like "大于等于"
                    conditionText = ">="
            End Select
            For Each tmpRng In rng
                With tmpRng
                    If Len(.Value) > 0 Then
                        targetNum = .Value
                        If IsNumeric(targetNum) Then
                            ' The comparison is built as a formula string for Excel to evaluate: a
                            ' cell holding 5 with 大于 and 3 evaluates 5>3 to True. The number box
                            ' text is pasted in as typed.
                            If xlApp.Evaluate(targetNum & conditionText & myNum_Text) = True Then
                                tmpNum = tmpNum + 1
                                If newRng_A Is Nothing = False Then
                                    newRng_A = xlApp.Union(newRng_A, tmpRng)
                                Else
                                    newRng_A = tmpRng
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        ElseIf conditionType Like "*值*" Then
            Select Case True
                Case conditionType = "平均值"
                    ' The statistic goes into the String conditionText, and each numeric cell's
                    ' value is compared with it as text; for values 1, 2 and 3, 平均值 gives "2" and
                    ' selects the cell holding 2. If 最多值 finds no repeated value,
                    ' WorksheetFunction raises an error and control passes to List2.
                    conditionText = xlApp.WorksheetFunction.Average(rng)
                Case conditionType Like "最大值"
                    conditionText = xlApp.WorksheetFunction.Max(rng)
                Case conditionType Like "最小值"
                    conditionText = xlApp.WorksheetFunction.Min(rng)
                Case conditionType Like "最多值"
                    conditionText = xlApp.WorksheetFunction.Mode(rng)
            End Select
            For Each tmpRng In rng
                With tmpRng
                    If Len(.Value) > 0 Then
                        targetNum = .Value
                        If IsNumeric(targetNum) Then
                            If targetNum = conditionText Then
                                tmpNum = tmpNum + 1
                                If newRng_A Is Nothing = False Then
                                    newRng_A = xlApp.Union(newRng_A, tmpRng)
                                Else
                                    newRng_A = tmpRng
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        ElseIf conditionType Like "*间*" Then
            ' For 1-3 the bounds are 1 and 3; a reversed pair such as 3-1 is rejected before any
            ' cell is scanned.
            conditionNum = Val(Split(myNum_Text, "-")(0))
            conditionNum2 = Val(Split(myNum_Text, "-")(1))
            If conditionNum2 < conditionNum Then
                Msgboxa(myNum_Text & "中区间:" & conditionNum2 & "不能小于 区间:" & conditionNum, 1)
                Exit Sub
            End If
            ' 在...之间 keeps values inside the inclusive bounds, and the Else branch, 不在...之间, keeps
            ' numeric values outside them. With 1-3, the value 3 is inside and 3.5 is outside.
            If conditionType Like "在*" Then
                For Each tmpRng In rng
                    With tmpRng
                        If Len(.Value) > 0 Then
                            ' Only numeric values take part, as in the other conditions, so "12kg"
                            ' and "abc" are skipped.
                            myNum = Val(.Value)
                            If IsNumeric(.Value) Then
                                cellNum = myNum
                                If cellNum >= conditionNum AndAlso cellNum <= conditionNum2 Then
                                    tmpNum = tmpNum + 1
                                    If newRng_A Is Nothing = False Then
                                        newRng_A = xlApp.Union(newRng_A, tmpRng)
                                    Else
                                        newRng_A = tmpRng
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            Else
                For Each tmpRng In rng
                    With tmpRng
                        If Len(.Value) > 0 Then
                            myNum = Val(.Value)
                            If IsNumeric(.Value) Then
                                cellNum = myNum
                                If cellNum >= conditionNum AndAlso cellNum <= conditionNum2 Then
                                Else
                                    tmpNum = tmpNum + 1
                                    If newRng_A Is Nothing = False Then
                                        newRng_A = xlApp.Union(newRng_A, tmpRng)
                                    Else
                                        newRng_A = tmpRng
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End If
        End If
        If newRng_A Is Nothing = False Then
            ' As in the text search, the range is saved before Select, and the coloring applies to
            ' the new selection.
            SaveToXmlRng(rng)
            newRng_A.Select()
            Msgboxa("在【指定范围】中，共有【" & tmpNum & "】个符合条件的单元格", 1)
            标颜色()
            SetOnUndo()
        Else
            Msgboxa("未找到符合条件的单元格", 1)
        End If
        xlApp.ScreenUpdating = True
        存储值()
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub
List2:
        Msgboxa(Err.Description, 1)
        xlApp.ScreenUpdating = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Colors the current Excel selection, which the search routines have just set to the matched
    ''' cells; 无 leaves that property unchanged.
    ''' </summary>
    Public Sub 标颜色()
        Dim FontColor As String
        Dim InteriorColor As String
        FontColor = Me.FontColor_Com.Text
        InteriorColor = Me.InteriorColor_Com.Text
        If FontColor <> "无" Then xlApp.Selection.Font.Color = GetColor(FontColor)
        If InteriorColor <> "无" Then xlApp.Selection.Interior.Color = GetColor(InteriorColor)
    End Sub

    ''' <summary>
    ''' Maps a color name from the lists to the OLE color number that Excel's Color property takes;
    ''' a name not in the table returns -1.
    ''' </summary>
    Function GetColor(ByVal ColorType As String)
        Dim scolor As Object
        scolor = -1
        Select Case ColorType
            Case "红色"
                scolor = Color.Red
            Case "黑色"
                scolor = Color.Black
            Case "白色"
                scolor = Color.White
            Case "蓝色"
                scolor = Color.Blue
            Case "梅红色"
                scolor = Color.Magenta
            Case "黄色"
                scolor = Color.Yellow
            Case "绿色"
                scolor = Color.Green
        End Select
        ' ColorTranslator.ToOle packs the color in BGR order, as Excel expects, so 红色 becomes 255
        ' and 蓝色 becomes 16711680.
        If TypeOf scolor Is Color Then scolor = ColorTranslator.ToOle(DirectCast(scolor, Color))
        GetColor = scolor

    End Function

    Private Sub NumSelect_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumSelect_Btn.Click
        Call 按数值选取单元格()
    End Sub

    ''' <summary>
    ''' Writes all six entries under the keys Form1_Load reads, so the next opening shows the user's
    ''' latest choices.
    ''' </summary>
    Public Sub 存储值()
        mSaveSetting("按条件选取单元格_文本条件", Me.TextCondition_Com.Text)
        mSaveSetting("按条件选取单元格_文本内容", Me.Text_Text.Text)
        mSaveSetting("按条件选取单元格_数值条件", Me.NumCondition_Com.Text)
        mSaveSetting("按条件选取单元格_数值内容", Me.Num_Text.Text)
        mSaveSetting("按条件选取单元格_字体颜色", Me.FontColor_Com.Text)
        mSaveSetting("按条件选取单元格_填充颜色", Me.InteriorColor_Com.Text)
    End Sub

    Private Sub Text_Text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Text.DoubleClick
        ' Double-clicking either box copies the active cell's value into it as the new condition.
        Me.Text_Text.Text = xlApp.ActiveCell.Value
    End Sub

    Private Sub Num_Text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_Text.DoubleClick
        Me.Num_Text.Text = xlApp.ActiveCell.Value
    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Opens the help for this tool, looked up by the form's Name.
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter

    End Sub
End Class
