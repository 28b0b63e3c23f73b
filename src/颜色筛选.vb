' A dialog that lists the distinct fill colours and font colours in one worksheet column, with a
' count for each, and filters the sheet down to the rows whose cell has one of the checked
' colours. On load it fills the column dropdown and sets up the two list views. It then scans the
' chosen column once, filling L1 with fill colours and L2 with font colours. Each filter button
' reads the raw colour values of the checked items, collects the matching rows into one union,
' applies an AutoFilter and then unhides those rows. All work goes through xlApp and the shared
' helper new_Share.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Public Class 颜色筛选

#Region "**********过程**********"

#Region "过程：窗体 Load 事件"
    ''' <summary>
    ''' Shared helper used for column titles, the last used row, the column range and colour
    ''' conversion.
    ''' </summary>
    Private new_Share As New M_Share
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With

        Dim Head_Title = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(Head_Title)
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' Preselects the title of the active cell's column, so column 3 picks Head_Title(2).
            ' The other routines turn SelectedIndex + 1 back into a column number, so the dropdown
            ' order must follow the sheet's column order.
            .Text = Head_Title(xlApp.ActiveCell.Column - 1)
        End With

        '初始化列表控件
        Call InitializationListView()
        '加载颜色列表
        Call 加载列表()
    End Sub
#End Region

#Region "过程：初始化列表控件"
    Sub InitializationListView()
        '列表控件“颜色筛选”
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("填充颜色", 150, HorizontalAlignment.Center)
            .Columns.Add("数量", 50, HorizontalAlignment.Center)
            ' This column has zero width, so it stays hidden and holds the raw colour value that
            ' both filter routines read through SubItems(2).
            .Columns.Add("颜色值", 0, HorizontalAlignment.Center)
            .CheckBoxes = True
        End With

        With L2
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("填充颜色", 150, HorizontalAlignment.Center)
            .Columns.Add("数量", 50, HorizontalAlignment.Center)
            .Columns.Add("颜色值", 0, HorizontalAlignment.Center)
            .CheckBoxes = True
        End With
    End Sub
#End Region

#Region "过程：按钮 帮助 事件"
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call ViewToolHelp(Me.Name)
    End Sub
#End Region

#Region "过程：复选框 填充颜色全选 事件"
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Call 全选(1)
    End Sub
#End Region

#Region "过程：全选"
    ''' <summary>
    ''' mType 1 ties CheckBox1 to L1 and mType 2 ties CheckBox2 to L2; every item in that list is
    ''' set to the checkbox state.
    ''' </summary>
    Sub 全选(ByVal mType As Byte)
        Dim 单元
        Dim mBo As Boolean
        Select Case mType
            Case 1
                mBo = CheckBox1.Checked
                单元 = L1
            Case 2
                mBo = CheckBox2.Checked
                单元 = L2
        End Select

        With 单元
            For i As Integer = 0 To .Items.Count - 1
                .Items(i).Checked = mBo
            Next
        End With
    End Sub
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Call 全选(2)
    End Sub
#End Region

#Region "过程：加载颜色列表"
    Sub 加载列表()
        Dim MaxR As Long, LieH As Integer
        Dim myFont
        Dim mFColor
        Dim FColor As Color
        Dim mX As Long, mY As Long, mFontX As Long, n As Long
        Dim mValue, mCell
        Dim aryFilterNUm() = New Object(0) {}
        MaxR = new_Share.GetMaxR(Nothing) '获取最大行数
        LieH = Column_Com.SelectedIndex + 1 '选择要提取颜色的列号
        myFont = CreateObject("scripting.dictionary") : mFColor = CreateObject("scripting.dictionary")
        xlApp.StatusBar = "正在获取颜色列表，请稍等"
        ' The array has 2*MaxR+1 slots and slot 0 stays unused, because n grows by 2 before
        ' writing. Row 1 fills slots 1 and 2, and row MaxR fills slots 2*MaxR-1 and 2*MaxR.
        ReDim aryFilterNUm(CInt(MaxR * 2))
        For mY = 1 To MaxR
            mCell = xlApp.Cells(mY, LieH)
            mX = mCell.Interior.Color '填充颜色值
            mFontX = mCell.Font.Color '字体颜色值
            mCell = Nothing
            n += 2
            ' The ■ after the number stops a colour from matching another colour that merely
            ' starts with its digits. For example, the search text "填充25■" is not found inside
            ' "填充255■|A7".
            aryFilterNUm(n - 1) = "字体" & mFontX & "■|A" & mY
            aryFilterNUm(n) = "填充" & mX & "■|A" & mY

            ' Dictionary keys hold the colour as a string, so each distinct colour appears once;
            ' the stored value is unused.
            myFont("" & mFontX) = 0 '添加字体颜色到词典中
            mFColor("" & mX) = 0 '添加填充颜色到词典中
        Next
        '添加到列表控件
        With L1
            For Each mValue In mFColor.keys
                ' The count column is UBound of the Filter result plus 1, which is the number of
                ' tagged entries containing that colour, so it equals the number of rows with it.
                Dim 行 = .Items.Add("■■■■" & mValue)
                行.SubItems.Add(UBound(Filter(aryFilterNUm, "填充" & mValue & "■")) + 1)
                行.SubItems.Add(mValue)
                ' Each item's text is drawn in the colour it stands for.
                FColor = Color.FromArgb(new_Share.ColorToRGB(mValue))
                行.ForeColor = FColor
                行 = Nothing
            Next
        End With

        With L2
            For Each mValue In myFont.keys
                Dim 行 = .Items.Add("■■■■" & mValue)
                行.SubItems.Add(UBound(Filter(aryFilterNUm, "字体" & mValue & "■")) + 1)
                行.SubItems.Add(mValue)
                FColor = Color.FromArgb(new_Share.ColorToRGB(mValue))
                行.ForeColor = FColor
                行 = Nothing
            Next
        End With

        '排序（默认按第一列：颜色）
        L1.Sort()
        ' Sort compares the item text, which is "■■■■" plus the value, so the order is by string
        ' and not by number.
        L2.Sort()
        ' Setting StatusBar to False hands the status bar back to Excel.
        xlApp.StatusBar = False
    End Sub
#End Region

#End Region


#Region "按钮1 筛选 事件"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call 筛选填充颜色()
    End Sub
#End Region
#Region "过程：按填充颜色筛选"
    Sub 筛选填充颜色()
        Dim mCount As Long
        Dim LieH As Integer
        Dim mValue As String
        Dim ColorMyB = CreateObject("scripting.dictionary")
        LieH = Column_Com.SelectedIndex + 1
        With L1
            For i = 0 To .Items.Count - 1
                If .Items(i).Checked = True Then
                    mValue = .Items(i).SubItems(2).Text
                    ' The "A" prefix matches the lookup key built from each cell below. The text
                    ' in SubItems(2) must therefore equal the string form of the cell's colour.
                    ColorMyB("A" & mValue) = 0
                End If
            Next
        End With
        ' If nothing is checked, a message is shown and the sheet is left as it was.
        If ColorMyB.count = 0 Then
            Call Msgboxa("还未选择要筛选的颜色", 1)
            Exit Sub
        End If
        Dim myRng = new_Share.GetSelectColumnToRng(LieH, Nothing)
        '多条件筛选提示信息
        Dim minMaxR As Long = UBound(myRng.value)
        Dim MaxR As Long
        Dim m_rng
        For Each rng In myRng
            mValue = "A" & rng.interior.color
            If ColorMyB.exists(mValue) = True Then
                MaxR = rng.row
                ' Row 1 is skipped, so a matching header row is neither counted nor collected.
                If MaxR > 1 Then
                    mCount += 1
                    If m_rng Is Nothing Then
                        m_rng = xlApp.Rows(MaxR)
                    Else
                        ' Union builds one multi-area range, so every matched row can be unhidden
                        ' in a single step.
                        m_rng = xlApp.Union(m_rng, xlApp.Rows(MaxR))
                    End If
                End If
            End If
        Next
        If Not m_rng Is Nothing Then
            xlApp.ScreenUpdating = False
            ' The AutoFilter is applied first and the matched rows are unhidden afterwards. Which
            ' rows show is therefore decided by the colour match; reversing the order would let
            ' the filter hide them again.
            xlApp.Cells.AutoFilter(LieH, "=#@")
            m_rng.Rows.Hidden = False
            xlApp.ActiveWindow.ScrollRow = 1
            xlApp.ScreenUpdating = True
            ' For example, a 200-row column with 12 matches shows "在200条记录中 找到 12 条符合的记录".
            ts.Text = "在" & minMaxR & "条记录中 找到 " & mCount & " 条符合的记录"
            ' The form closes only when the stored setting allows it, and that setting defaults to
            ' True.
            If mGetSetting("参数设置_窗体自动关闭", True) = True Then
                Me.Close()
            End If
        End If
    End Sub
#End Region
#Region "过程：按字体颜色筛选"
    ''' <summary>
    ''' Same steps as the fill routine, but it reads checked items from L2 and compares each cell's
    ''' font colour.
    ''' </summary>
    Public Sub 筛选字体颜色()
        Dim m_rng
        Dim mCount As Long
        Dim LieH As Integer
        Dim mValue As String
        Dim ColorMyB = CreateObject("scripting.dictionary")
        LieH = Column_Com.SelectedIndex + 1
        With L2
            For i = 0 To .Items.Count - 1
                If .Items(i).Checked = True Then
                    mValue = .Items(i).SubItems(2).Text
                    ColorMyB("A" & mValue) = 0
                End If
            Next
        End With
        If ColorMyB.count = 0 Then
            Call Msgboxa("还未选择要筛选的颜色", 1)
            Exit Sub
        End If
        Dim myRng = new_Share.GetSelectColumnToRng(LieH, Nothing)
        '多条件筛选提示信息
        Dim minMaxR As Long = UBound(myRng.value)
        Dim MaxR As Long
        For Each rng In myRng
            ' The font colour goes through the same "A" prefix as the keys built from L2, so the
            ' dictionary lookup can match.
            mValue = "A" & rng.font.color
            If ColorMyB.exists(mValue) = True Then
                MaxR = rng.row
                If MaxR > 1 Then
                    mCount += 1
                    If m_rng Is Nothing Then
                        m_rng = xlApp.Rows(MaxR)
                    Else
                        m_rng = xlApp.Union(m_rng, xlApp.Rows(MaxR))
                    End If
                End If
            End If
        Next
        If Not m_rng Is Nothing Then
            xlApp.ScreenUpdating = False
            xlApp.Cells.AutoFilter(LieH, "=#@")
            m_rng.Rows.Hidden = False
            xlApp.ActiveWindow.ScrollRow = 1
            xlApp.ScreenUpdating = True
            ts.Text = "在" & minMaxR & "条记录中 找到 " & mCount & " 条符合的记录"
            If mGetSetting("参数设置_窗体自动关闭", True) = True Then
                Me.Close()
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' 开始筛选字体颜色
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call 筛选字体颜色()
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
