' Shows statistics for the Excel cells currently selected and lets the user copy any figure to the
' clipboard. On load the form sets up a three-column ListView, restores two checkbox preferences
' and calls 加载列表. 加载列表 reads the selection through xlApp and M_Share, gets numeric totals from
' WorksheetFunction and counts characters with regular expressions. It then fills L1, keeping a
' matching worksheet formula in a hidden third column. Double-clicking a row copies either its
' value or that formula. Afterwards the form may close, depending on the checkboxes, whose states
' are saved under keys prefixed with the form's name.
Option Explicit On
Option Strict Off

Public Class 多功能数据统计
    Private new_Share As New M_Share
    ''' <summary>
    ''' Prefix for the saved preference keys, so each setting is stored under "&lt;form
    ''' name&gt;_&lt;setting&gt;".
    ''' </summary>
    Dim mToolName As String

    ''' <summary>
    ''' Setting the checkboxes here raises their CheckedChanged handlers, which write the
    ''' just-loaded values back through mSaveSetting.
    ''' </summary>
    Private Sub 多功能数据统计_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
        mToolName = Me.Name

        With Me.L1
            .FullRowSelect = True '在视图中，整行选择时，选择整行
            .LabelEdit = False '禁止 LABEL 编辑
            .View = View.Details '详细 (ListView 的网格视图)
            .Columns.Add("类型（双击复制）", 140, HorizontalAlignment.Center) '居中
            .Columns.Add("结果", 120, HorizontalAlignment.Left)
            ' A width of 0 hides the formula column but keeps its text available as SubItems(2)
            ' for L1_DoubleClick.
            .Columns.Add("公式", 0, HorizontalAlignment.Left)  '公式，隐藏
        End With
        ' First-time defaults: close after copying is on, copying as formula is off.
        Me.CopyClose_Chk.Checked = mGetSetting(mToolName & "_复制后关闭窗体", True)
        Me.Formula_Chk.Checked = mGetSetting(mToolName & "_常规复制为公式", False)
        加载列表()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    ''' <summary>
    ''' Rebuilds L1 from the current selection each time it is called; it exits with a message,
    ''' leaving the list unchanged, if the selection is not a range or resolves to Nothing.
    ''' </summary>
    Sub 加载列表()
        Dim myAddress As Double
        Dim Summ, Maxx As Long
        Dim myCount, CountA, myAverage As Double
        Dim myMax, myMin, mySum As Double
        Dim myText As String
        Dim MyChars, ChnChars, EngChars, NumChars As Long
        Dim myObj, myDic, myDic2 As Object
        Dim Re As Object
        Dim Re2 As Object
        Dim Re3 As Object
        Dim Re4 As Object
        ' TypeName returns "Range" only for cell selections; a selected shape or chart returns
        ' another type name and is rejected here.
        If TypeName(xlApp.Selection) <> "Range" Then
            Msgboxa("请选择单元格！", 1)

            Exit Sub
        End If
        myObj = new_Share.GetSelectToRng(Nothing)
        If myObj Is Nothing Then
            Msgboxa("请选择有数据的单元格", 1)
            Exit Sub
        End If

        myDic = CreateObject("scripting.dictionary")
        myDic2 = CreateObject("scripting.dictionary")
        Re = CreateObject("VBSCRIPT.REGEXP")
        With Re
            .Global = True
            .Pattern = "[a-zA-Z]+" '英文单词
        End With

        Re2 = CreateObject("VBSCRIPT.REGEXP")
        With Re2
            .Global = True
            .Pattern = "[a-zA-Z]" '英文字符
        End With

        Re3 = CreateObject("VBSCRIPT.REGEXP")
        With Re3
            .Global = True
            ' Counts one match per character in the range 一 to 龥; characters outside it fall into
            ' the special-character total.
            .Pattern = "[一-龥]" '中文字符
        End With
        Re4 = CreateObject("VBSCRIPT.REGEXP")
        With Re4
            .Global = True
            .Pattern = "[0-9]"  '数字
        End With
        With xlApp.WorksheetFunction
            myMax = .Max(myObj)
            myMin = .Min(myObj)
            mySum = .Sum(myObj) '求和
            ' Despite its name, myAverage holds the count of numeric cells; it is shown as 计数 and
            ' also tested below to decide whether the average can be computed.
            myAverage = .Count(myObj) '计数
            CountA = .CountA(myObj) '计算单元格里数
            ' The total number of cells in the range, including empty ones, unlike CountA.
            myCount = myObj.Count '求单元格个数
        End With
        Summ = 0    '英文单词
        MyChars = 0    '字数
        ChnChars = 0   '中文字符
        NumChars = 0   '数字
        EngChars = 0    '英文字符
        myDic(myMax) = "" '记录最大值
        myDic(myMin) = "" '记录最小值
        Dim mySelectAddress As String
        For Each myCell As Object In myObj '遍历范围中的每个单元格
            ' With Option Strict Off the cell value is converted to a string, so a number such as
            ' 3.5 is counted as the three characters "3.5".
            myText = myCell.Value
            If myText <> "" Then
                If myDic.exists(myText) = True Then
                    myDic(myText) = myDic(myText) & vbLf & myCell.Address
                End If
                If IsNumeric(myText) Then Maxx = Maxx + 1 '数字个数

                ' Each run of letters counts as one word, so "Hello world2" adds 2 to Summ and 10
                ' to EngChars.
                Summ = Summ + Re.Execute(myText).Count '英文单词个数
                MyChars = MyChars + Len(myText) '所有字符数量
                ChnChars = ChnChars + Re3.Execute(myText).Count '中文字符数量
                NumChars = NumChars + Re4.Execute(myText).Count '数字个数量
                EngChars = EngChars + Re2.Execute(myText).Count '英文字符个数量
            End If
        Next
        ' WorksheetFunction.Average raises an error when the range has no numbers, so 0 is shown
        ' instead when WorksheetFunction.Count found no numeric cells.
        If myAverage = 0 Then
            myAddress = 0
        Else
            myAddress = xlApp.WorksheetFunction.Average(myObj) '平均值
        End If

        ' Address(0, 0) gives a relative address such as "A1:B3" with no $ signs, which is placed
        ' directly into the copied formulas.
        mySelectAddress = myObj.Address(0, 0)
        SelectAddress.Text = "当前选定范围：" & mySelectAddress
        With Me.L1
            .Items.Clear() '清空
            ' Header rows get empty result text, so L1_DoubleClick ignores them.
            With .Items.Add("-----------常规")
                .SubItems.Add("")
                .SubItems.Add("")
                .ForeColor = Color.LightSlateGray
            End With
            With .Items.Add("求  和：")
                .SubItems.Add(mySum)
                .SubItems.Add("=sum(" & mySelectAddress & ")")
            End With

            With .Items.Add("最大值：")
                .SubItems.Add(myMax)
                .SubItems.Add("=max(" & mySelectAddress & ")")
            End With

            With .Items.Add("最小值：")
                .SubItems.Add(myMin)
                .SubItems.Add("=min(" & mySelectAddress & ")")
            End With

            With .Items.Add("平均值：")
                .SubItems.Add(myAddress)
                .SubItems.Add("=Average(" & mySelectAddress & ")")
            End With

            With .Items.Add("计  数：")
                .SubItems.Add(myAverage)
                .SubItems.Add("=Count(" & mySelectAddress & ")")
            End With

            With .Items.Add("计数值：")
                .SubItems.Add(CountA)
                .SubItems.Add("=CountA(" & mySelectAddress & ")")
            End With

            With .Items.Add("单元格数量：")
                .SubItems.Add(myCount)
                .SubItems.Add("")
            End With

            With .Items.Add("-----------字数")
                .SubItems.Add("")
                .SubItems.Add("")
                .ForeColor = Color.LightSlateGray
            End With
            With .Items.Add("总字数：")
                .SubItems.Add(MyChars)
                .SubItems.Add("")
            End With
            With .Items.Add(" 中文字符：")
                .SubItems.Add(ChnChars)
                .SubItems.Add("")
            End With
            With .Items.Add(" 英文字符：")
                .SubItems.Add(EngChars)
                .SubItems.Add("")
            End With
            With .Items.Add(" 数字字符：")
                .SubItems.Add(NumChars)
                .SubItems.Add("")
            End With
            With .Items.Add(" 特殊字符及空格：")
                ' Whatever is not Chinese, English or a digit; "ab 12中" has 6 characters: 1
                ' Chinese, 2 English, 2 digits, leaving 1 for the space.
                .SubItems.Add(MyChars - ChnChars - EngChars - NumChars)
                .SubItems.Add("")
            End With
            With .Items.Add(" 单词数量：")
                .SubItems.Add(Summ)
                .SubItems.Add("")
            End With
        End With
    End Sub

    ''' <summary>
    ''' Column 1 holds the result and column 2 holds the formula; a selection that is empty or has
    ''' more than one row, and rows with no result, copy nothing.
    ''' </summary>
    Private Sub L1_DoubleClick(sender As Object, e As EventArgs) Handles L1.DoubleClick
        Dim T1, T2 As String
        With Me.L1
            If .SelectedItems.Count <> 1 Then Exit Sub
            T2 = .SelectedItems(0).SubItems(1).Text
            T1 = .SelectedItems(0).SubItems(2).Text
            If T2 = "" Then Exit Sub
            If Me.Formula_Chk.Checked Then
                If T1 <> "" Then
                    CopyToClipbox(T1)
                    Msgboxa(.SelectedItems(0).Text & T1 & "　<已复制>", 1)
                Else
                    ' In formula mode, rows without a formula, such as 单元格数量 and the character
                    ' counts, fall through to copying their value instead.
                    GoTo x1
                End If
            Else
x1:
                CopyToClipbox(T2)
                Msgboxa(.SelectedItems(0).Text & T2 & "　<已复制>", 1)
            End If
            ' Disposing the form closes it right after a successful copy when the close-after-copy
            ' option is checked.
            If Me.CopyClose_Chk.Checked Then Me.Dispose()
        End With

    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Saves the preference immediately, so it is kept even if the form is later closed by a copy.
    ''' </summary>
    Private Sub CopyClose_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles CopyClose_Chk.CheckedChanged
        mSaveSetting(mToolName & "_复制后关闭窗体", CopyClose_Chk.Checked)
    End Sub

    Private Sub Formula_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles Formula_Chk.CheckedChanged
        mSaveSetting(mToolName & "_常规复制为公式", Formula_Chk.Checked)
    End Sub
End Class
