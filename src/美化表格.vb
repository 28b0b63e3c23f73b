''' <summary>
''' Lets the user pick one of 37 predefined table looks from an image list and paints it onto the
''' current Excel selection through the shared xlApp object. The form load builds the list and
''' restores the saved settings. A double click on an item, or the last-used button, calls 设置样式.
''' That method turns the style name into ten colour and line values and hands them to
''' SetRangeStyle, which formats each area of the selection. Settings are stored through mGetSetting
''' and mSaveSetting under keys prefixed with the form's Name: the close-after-apply flag, the title
''' row count and the last style name.
''' </summary>
Public Class 美化表格
    ''' <summary>
    ''' Prefix for every settings key. It is copied from the form's Name in Load, so each handler
    ''' depends on Load having run first.
    ''' </summary>
    Dim mToolName As String
    ''' <summary>
    ''' Excel's xlNone value. It is used both as a real line style and as the "skip this border"
    ''' marker in SetRangeStyle.
    ''' </summary>
    Const xlNone = -4142
    ''' <summary>
    ''' Used only to widen a single-cell selection into a range in SetRangeStyle.
    ''' </summary>
    Dim new_Share As New M_Share
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        Call InitializationListView()
        Call 加载列表()
        ' Missing settings fall back to False (keep the form open) and one title row.
        Close_Chk.Checked = CBool(mGetSetting(mToolName & "_关闭窗体", CStr(False)))
        TitleRow_Nud.Value = CDec(mGetSetting(mToolName & "_标题行数", CStr(1)))
        ' The last-used button is shown only once a style name has been stored, and its tooltip
        ' shows that name.
        If mGetSetting(mToolName & "_最近一次样式", "") <> "" Then
            LastUse_Btn.Visible = True
            setTooltip()
        Else
            LastUse_Btn.Visible = False
        End If
    End Sub

    Sub setTooltip()
        ToolTip1.SetToolTip(LastUse_Btn, CStr(mGetSetting(mToolName & "_最近一次样式", "")))
    End Sub


    ''' <summary>
    ''' LargeIcon view shows each item as its ImageList1 picture with the caption. The two columns
    ''' added here appear only in Details view.
    ''' </summary>
    Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.LargeIcon
            .GridLines = True
            .Columns.Add("样式名称", 80, HorizontalAlignment.Center)
            .Columns.Add("有问题的单词", 200, HorizontalAlignment.Left)
            .LargeImageList = ImageList1
        End With
    End Sub
    ''' <summary>
    ''' Adds the items 样式1 through 样式37, which match the dictionary keys in 设置样式 one for one. Item i
    ''' uses the image keyed "i.jpg", and the last-applied style is drawn white on red.
    ''' </summary>
    Sub 加载列表()
        Dim mstr As String, i As Integer
        mstr = CStr(mGetSetting(mToolName & "_最近一次样式", ""))
        With L1
            For i = 1 To 37
                With .Items.Add("样式" & i)
                    .ImageKey = i & ".jpg"
                    If mstr = "样式" & i Then
                        .ForeColor = Color.White
                        .BackColor = Color.Red
                    End If
                End With
            Next
        End With
    End Sub

    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        ' The close flag is saved before the style is applied, so it persists even when nothing is
        ' selected.
        mSaveSetting(mToolName & "_关闭窗体", CStr(Close_Chk.Checked))
        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Call 设置样式(.SelectedItems(0).Text)
                    mSaveSetting(mToolName & "_最近一次样式", .SelectedItems(0).Text)
                    Call setTooltip()
                    ' Applies the style only when exactly one item is selected. It then records
                    ' that name as the last style so the button tooltip and the next list
                    ' highlight use it.
                    If Close_Chk.Checked Then Me.Dispose()
                End If
            End If

        End With
        ' The title row count is saved on every double click, whether or not a style was applied.
        mSaveSetting(mToolName & "_标题行数", CStr(TitleRow_Nud.Value))
    End Sub

    ''' <summary>
    ''' Maps a style name to its value array and expands that array to the full ten-argument call.
    ''' An unknown name changes nothing except the gridline setting made first.
    ''' </summary>
    Sub 设置样式(ByVal StyleName As String)
        Dim BorderColor As Long, BordersLineStyle As Long
        Dim StyleDic As Object
        Dim InteriorColor1 As Long, InteriorColor2 As Long
        Dim arrTmp As Object
        Dim arr2 As Integer
        Dim TitleBottomLineWeight As Long, TitleFontColor As Long, TitleInteriorColor As Long
        Dim xlInsideHorizontalLineStyle As Long, xlInsideVerticalLineStyle As Long, xlOutSideLineStyle As Long
        StyleDic = CreateObject("scripting.dictionary")
        ' Sheet gridlines are hidden for every call, before the style name is even checked.
        xlApp.ActiveWindow.DisplayGridlines = False
        ' Array slots are: 0 border colour, 1 body fill, 2 alternate-row fill, 3 title font
        ' colour, 4 title fill, 5 title bottom line weight, 6 border line style, 7 inside
        ' horizontal style, 8 inside vertical style, 9 outside style. In slots 7 and 8, -1 asks
        ' for a hairline, and -4138 in slot 5 is Excel's medium weight.
        StyleDic("样式1") = New Long() {49407, 16777215, 13431551, 0, 16777215}
        StyleDic("样式2") = New Long() {0, 16777215, 14277081, 0, 16777215}
        StyleDic("样式3") = New Long() {13998936, 16777215, 16247773, 0, 16777215}
        StyleDic("样式4") = New Long() {3046125, 16777215, 14083324, 0, 16777215}
        StyleDic("样式5") = New Long() {10855845, 16777215, 15592941, 0, 16777215}
        StyleDic("样式6") = New Long() {12873537, 16777215, 15917529, 0, 16777215}
        StyleDic("样式7") = New Long() {4500845, 16777215, 14348258, 0, 16777215}
        StyleDic("样式8") = New Long() {0, 16777215, 16777215, 16777215, 0, 2, 1, 1, xlNone, 1}
        StyleDic("样式9") = New Long() {13998936, 16777215, 16777215, 16777215, 13998936, 2, 1, 1, xlNone, 1}
        StyleDic("样式10") = New Long() {3046125, 16777215, 16777215, 16777215, 3046125, 2, 1, 1, xlNone, 1}
        StyleDic("样式11") = New Long() {10855845, 16777215, 16777215, 16777215, 10855845, 2, 1, 1, xlNone, 1}
        StyleDic("样式12") = New Long() {49407, 16777215, 16777215, 16777215, 49407, 2, 1, 1, xlNone, 1}
        StyleDic("样式13") = New Long() {12873537, 16777215, 16777215, 16777215, 12873537, 2, 1, 1, xlNone, 1}
        StyleDic("样式14") = New Long() {4500845, 16777215, 16777215, 16777215, 4500845, 2, 1, 1, xlNone, 1}
        StyleDic("样式15") = New Long() {16777215, 14277081, 10921638, 16777215, 0, -4138, 1, 1, 1, 1}
        StyleDic("样式16") = New Long() {16777215, 16247773, 15652797, 16777215, 13998936, -4138, 1, 1, 1, 1}
        StyleDic("样式17") = New Long() {16777215, 14083324, 11389944, 16777215, 3046125, -4138, 1, 1, 1, 1}
        StyleDic("样式18") = New Long() {16777215, 15592941, 14408667, 16777215, 10855845, -4138, 1, 1, 1, 1}
        StyleDic("样式19") = New Long() {16777215, 15917529, 15189684, 16777215, 12873537, -4138, 1, 1, 1, 1}
        StyleDic("样式20") = New Long() {16777215, 13431551, 10086143, 16777215, 49407, -4138, 1, 1, 1, 1}
        StyleDic("样式21") = New Long() {0, 16777215, 16777215, 0, 16777215, 2}
        StyleDic("样式22") = New Long() {0, 16777215, 16777215, 0, 16777215, 2, 1, -1}
        StyleDic("样式23") = New Long() {14145495, 16777215, 16777215, 16777215, 9461037, 2, 1, 1, 1}
        StyleDic("样式24") = New Long() {11250603, 16777215, 16777215, 16777215, 9461037, 2, 1, -1}
        StyleDic("样式25") = New Long() {4290103, 16777215, 16777215, 5780224, 13565901, 1, 1, -1, -1, 1}
        StyleDic("样式26") = New Long() {4290103, 16777215, 16777215, 2766378, 13565901, 1, 1, -1, -1, 1}
        StyleDic("样式27") = New Long() {1585045, 16777215, 16777215, 3430, 10092542, 1, 1, -1, -1, 1}
        StyleDic("样式28") = New Long() {1796633, 16777215, 16777215, 16777215, 32768, 1, 1, -1, -1, 1}
        StyleDic("样式29") = New Long() {1531696, 16777215, 16777215, 2044724, 10092542, 1, 1, -1, -1, 1}
        StyleDic("样式30") = New Long() {4140055, 16777215, 16777215, 3684131, 16777164, 1, 1, -1, -1, 1}
        StyleDic("样式31") = New Long() {1781038, 16777215, 16777215, 2897195, 13434574, 1, 1, -1, -1, 1}
        StyleDic("样式32") = New Long() {8421504, 16777215, 16777215, 3223857, 12632256, 1, 1, -1, -1, 1}
        StyleDic("样式33") = New Long() {3223857, 16777215, 16777215, 3223857, 5165202, 1, 1, -1, -1, 1}
        StyleDic("样式34") = New Long() {5536181, 16777215, 16777215, 4600329, 10092542, 1, 1, -1, -1, 1}
        StyleDic("样式35") = New Long() {10577234, 16777215, 16777215, 4272935, 16764313, 1, 1, -1, -1, 1}
        StyleDic("样式36") = New Long() {254, 16777215, 16777215, 16777215, 254, 1, 1, -1, -1, 1}
        StyleDic("样式37") = New Long() {9461294, 16777215, 16777215, 16777215, 9461294, 1, 1, -1, -1, 1}

        If StyleDic.exists(StyleName) = True Then
            arrTmp = StyleDic(StyleName)

            ' Arrays have different lengths, so UBound decides which slots are read and which get
            ' a default. Example: 样式1 has five values (UBound 4), so slots 5 through 9 become
            ' weight 2, style 1, and xlNone for the inside and outside lines. 样式22 has UBound 7,
            ' so it gets a hairline inside horizontal line and no vertical or outside lines.
            arr2 = UBound(arrTmp)
            BorderColor = arrTmp(0)


            If arr2 >= 1 Then InteriorColor1 = arrTmp(1) Else InteriorColor1 = &HFFFFFF
            If arr2 >= 2 Then InteriorColor2 = arrTmp(2) Else InteriorColor2 = &HFFFFFF
            If arr2 >= 3 Then TitleFontColor = arrTmp(3) Else TitleFontColor = 0
            If arr2 >= 4 Then TitleInteriorColor = arrTmp(4) Else TitleInteriorColor = 0
            If arr2 >= 5 Then TitleBottomLineWeight = arrTmp(5) Else TitleBottomLineWeight = 2
            If arr2 >= 6 Then BordersLineStyle = arrTmp(6) Else BordersLineStyle = 1
            If arr2 >= 7 Then xlInsideHorizontalLineStyle = arrTmp(7) Else xlInsideHorizontalLineStyle = xlNone
            If arr2 >= 8 Then xlInsideVerticalLineStyle = arrTmp(8) Else xlInsideVerticalLineStyle = xlNone
            If arr2 >= 9 Then xlOutSideLineStyle = arrTmp(9) Else xlOutSideLineStyle = xlNone
            ' All ten arguments are always passed here, so SetRangeStyle's optional defaults never
            ' take effect from this caller. The defaults in this method win instead.
            Call SetRangeStyle(BorderColor, InteriorColor1, InteriorColor2, TitleFontColor, _
            TitleInteriorColor, TitleBottomLineWeight, BordersLineStyle, xlInsideHorizontalLineStyle, _
            xlInsideVerticalLineStyle, xlOutSideLineStyle)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the help entry keyed by this form's Name.
        Call ViewToolHelp(Me.Name)
    End Sub

    Private Sub Close_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Chk.CheckedChanged

    End Sub

    ''' <summary>
    ''' Reapplies the stored style without touching the list. It does not save the title row count
    ''' or the close flag.
    ''' </summary>
    Private Sub LastUse_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastUse_Btn.Click
        Dim mstr As String
        mstr = CStr(mGetSetting(mToolName & "_最近一次样式", ""))
        If mstr <> "" Then
            设置样式(mstr)
            mSaveSetting(mToolName & "_最近一次样式", mstr)
            If Close_Chk.Checked Then Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Formats every area of the selection the same way. The whole area first gets cleared borders,
    ''' centred text (-4108) and the body fill. Then come the optional outside and inside lines, the
    ''' title block, a line under the last row, and finally the alternate fill on every second data
    ''' row.
    ''' </summary>
    Sub SetRangeStyle(ByVal BorderColor As Long, _
    Optional ByVal InteriorColor1 As Long = 16777215, _
    Optional ByVal InteriorColor2 As Long = 16777215, _
    Optional ByVal TitleFontColor As Long = 0, _
    Optional ByVal TitleInteriorColor As Long = 16777215, _
    Optional ByVal TitleBottomLineWeight As Long = 2, _
    Optional ByVal BordersLineStyle As Long = xlNone, _
    Optional ByVal xlInsideHorizontalLineStyle As Long = xlNone, _
    Optional ByVal xlInsideVerticalLineStyle As Long = xlNone, _
    Optional ByVal xlOutSideLineStyle As Long = xlNone)
        Dim rng2 As Object = Nothing
        Dim i As Long
        Dim Cols_Num As Integer
        Dim rows_Num As Long
        Dim one_rng, rng1
        Dim TitleRow As Integer
        ' Anything other than a cell range, such as a chart or shape, stops with a message before
        ' any formatting happens.
        If TypeName(xlApp.Selection) <> "Range" Then
            Msgboxa("请选定要美化的单元格", 1)
            Exit Sub
        End If
        rng1 = xlApp.Selection
        ' A single selected cell is replaced by whatever range new_Share.GetSelectToRng returns,
        ' so one click can style a whole table.
        If rng1.count = 1 Then rng1 = new_Share.GetSelectToRng(Nothing)
        TitleRow = Convert.ToInt32(TitleRow_Nud.Value)
        ' Screen updating is turned off for speed, and the Finally block turns it back on even if
        ' an Excel call throws partway through.
        xlApp.ScreenUpdating = False
        Try
        For Each one_rng In rng1.areas
            With one_rng
                rows_Num = .Rows.Count
                Cols_Num = .Columns.Count
                ' Clearing borders and the colour index first means a previously applied style
                ' leaves no lines or fills behind.
                .Borders.LineStyle = xlNone
                .HorizontalAlignment = -4108
                .interior.colorindex = xlNone
                .interior.color = InteriorColor1
                ' Edges 7 to 10 are drawn only when the style gives an outside line. Otherwise the
                ' area has no frame apart from the title and last-row lines drawn below.
                If xlOutSideLineStyle <> xlNone Then
                    .Borders(7).LineStyle = xlOutSideLineStyle
                    .Borders(7).Color = BorderColor
                    .Borders(8).LineStyle = xlOutSideLineStyle
                    .Borders(8).Color = BorderColor
                    .Borders(9).LineStyle = xlOutSideLineStyle
                    .Borders(9).Color = BorderColor
                    .Borders(10).LineStyle = xlOutSideLineStyle
                    .Borders(10).Color = BorderColor
                End If
                If xlInsideHorizontalLineStyle <> xlNone Then
                    ' -1 marks a hairline: weight 1 is set first, then the line is drawn as style 1
                    ' (continuous). The parameter keeps -1, so every area of the same
                    ' selection gets the hairline.
                    If xlInsideHorizontalLineStyle = -1 Then
                        .Borders(12).Weight = 1
                    End If
                    If xlInsideHorizontalLineStyle = -1 Then
                        .Borders(12).LineStyle = 1
                    Else
                        .Borders(12).LineStyle = xlInsideHorizontalLineStyle
                    End If
                    .Borders(12).Color = BorderColor
                End If
                ' Inside vertical lines follow the same -1 hairline rule as the horizontal ones
                ' above.
                If xlInsideVerticalLineStyle <> xlNone Then
                    If xlInsideVerticalLineStyle = -1 Then
                        .Borders(11).Weight = 1
                    End If
                    If xlInsideVerticalLineStyle = -1 Then
                        .Borders(11).LineStyle = 1
                    Else
                        .Borders(11).LineStyle = xlInsideVerticalLineStyle
                    End If
                    .Borders(11).Color = BorderColor
                End If
                ' The title block is the first TitleRow rows across all columns of the area. It
                ' always gets lines above and below, bold text, its own fill and font colour, and
                ' the bottom line weight from the style.
                With .Cells(1).Resize(TitleRow, Cols_Num)
                    .Borders(8).LineStyle = 1
                    .Borders(8).Color = BorderColor
                    .Borders(9).LineStyle = 1
                    .Borders(9).Color = BorderColor
                    .interior.color = TitleInteriorColor
                    .Font.bold = True
                    .Font.Color = TitleFontColor
                    .Borders(9).Weight = TitleBottomLineWeight
                End With
                ' Border 4 is drawn across the last row only when the area has more than one row,
                ' so a one-row area keeps just its title lines.
                If rows_Num > 1 Then
                    With .Cells(1).Offset(rows_Num - 1).Resize(, Cols_Num)
                        .Borders(4).LineStyle = 1
                        .Borders(4).Color = BorderColor
                    End With
                End If
            End With
            With one_rng
                ' Banding starts on the first row after the title and steps by two. Example: with
                ' TitleRow 1 and 6 rows, i takes the values 2, 4 and 6, so area rows 2, 4 and 6
                ' get InteriorColor2 while rows 3 and 5 keep InteriorColor1. If the title covers
                ' every row, no banding is done.
                If TitleRow < rows_Num Then
                    For i = TitleRow + 1 To rows_Num Step 2
                        If rng2 Is Nothing Then
                            rng2 = .Cells(1).Offset(i - 1).Resize(, Cols_Num)
                        Else
                            rng2 = xlApp.Union(rng2, .Cells(1).Offset(i - 1).Resize(, Cols_Num))
                        End If
                    Next
                    rng2.Interior.Color = InteriorColor2
                End If
            End With
        Next
        Finally
        xlApp.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Selecting an item does nothing by itself; only a double click or the last-used button
    ''' applies a style.
    ''' </summary>
    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub
End Class
