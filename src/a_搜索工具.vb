''' <summary>
''' A search dialog lists tools from an embedded tool table, filtered by the text in the combo box.
''' When the host name is "OFFICE", it also lists Excel built-in controls from a second embedded
''' table. Load restores the saved keyword and the close-on-double-click option, builds the columns,
''' fills the combo with group names and caches the built-in controls, then fills the list. Every
''' text change rebuilds the list. Double-click and the context menu items turn the selected row
''' into a name through GetSelectedItemToName, then run it or hand it to another form.
''' </summary>
Public Class a_搜索工具
    Dim mAPPName As String
    ''' <summary>
    ''' Keyed by IDMso, each value is a three-element array {name, IDMso, menu group}. 加载分组 fills it
    ''' and 加载列表 reads it, so it must exist before either runs.
    ''' </summary>
    Dim ExcelControl_Dic  '内置控件字典

    Private Sub Form2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '使用屏幕座标
            .MaximizeBox = False '设置最大化按钮
            .MinimizeBox = False '设置最小化按钮
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle '窗体边界
        End With
        ' Setting Search_Com.Text on the next line raises TextChanged, which runs 加载列表 once before
        ' the columns, the dictionary contents and mAPPName are ready; the final 加载列表 call fills
        ' the list with everything loaded.
        ExcelControl_Dic = CreateObject("scripting.dictionary", "") '定义字典，临时存储ExcelControl.ini的信息
        Search_Com.Text = mGetSetting("搜索工具_搜索关键字", "")
        ' Defaults to True when no setting has been saved yet.
        Close_Chk.Checked = mGetSetting("搜索工具_双击关闭窗体", True)
        mAPPName = GetAppName()
        InitializationListView()
        加载分组()
        加载列表()
    End Sub

    '初始化列表
    Sub InitializationListView()
        With L1
            .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable ' 设置ListView的头的样式
            .FullRowSelect = True '选择所有行
            .LabelEdit = False  '内容不可编辑
            .View = View.Details '标题栏
            .BorderStyle = BorderStyle.None
            .Columns.Add("工具名称", 150, HorizontalAlignment.Center)
            .Columns.Add("工具位置", 150, HorizontalAlignment.Center)
            .Columns.Add("工具描述", 500, HorizontalAlignment.Left)
            ' Zero width hides this column, but its SubItems(3) text is still read by
            ' GetSelectedItemToName for built-in rows.
            .Columns.Add("IDMso", 0, HorizontalAlignment.Left)
            .HideSelection = False  '失去焦点时是否仍然保留选中行高亮
            .SmallImageList = ImageList1
        End With
    End Sub

    ''' <summary>
    ''' Adds each distinct group name from the tool table to the combo box, using Dic as a set so a
    ''' repeated group appears once. It then parses the tab-separated control table into
    ''' ExcelControl_Dic.
    ''' </summary>
    Sub 加载分组()
        Dim Line As Integer
        Dim Lines
        Dim Items
        Dim Key As String
        Dim Dic = CreateObject("scripting.dictionary", "")
        Dim ToolsListText = GetResourceText1("Excel工具.ToolList.ini")
        If ToolsListText = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", vbInformation, "Excel工具")
        Else

        Lines = Split(ToolsListText, vbCrLf)
        For Line = 0 To UBound(Lines)
            If InStr(Lines(Line), "●") > 0 Then
                Items = Split(Lines(Line), "●")
                ' Only lines with exactly five ●-separated fields count; for example "组●a●名●m●描述"
                ' gives UBound 4, and a sixth field excludes the line.
                If UBound(Items) = 4 Then
                    Key = Items(0)
                    Dic(Key) = 0
                End If
            End If
        Next
        Search_Com.Items.AddRange(Dic.keys())
        End If

        ' This part runs even when the tool table was empty.
        ToolsListText = GetResourceText1("Excel工具.ControlIdMso.ini")
        If ToolsListText = "" Then
            Exit Sub
        End If
        Lines = Split(ToolsListText, vbCrLf)
        For Line = 0 To UBound(Lines)
            If InStr(Lines(Line), vbTab) > 0 Then
                Items = Split(Lines(Line), vbTab)
                ' A line needs at least four tab fields, and field 1 is skipped;
                ' "名\tx\tFileSave\t文件" stores key FileSave.
                If UBound(Items) > 2 Then
                    Dim ToolliName As String = Items(0) '工具名称
                    Dim IDMSO As String = Items(2) '工具IDMSO属性
                    Dim 菜单位置分组 As String = Items(3) '工具所在菜单位置分组
                    ' A repeated IDMso overwrites the earlier entry, so the last line wins.
                    ExcelControl_Dic(IDMSO) = {ToolliName, IDMSO, 菜单位置分组}
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the list and rebuilds it from both tables using the current keyword.
    ''' </summary>
    Sub 加载列表() 'onentry
        ' Any failing step, such as an image load, is skipped, and the loop moves on to the next
        ' line.
        On Error Resume Next
        Dim x As Integer
        Dim Items
        Dim Key As Object, SubItem As String, MSO As String, CurrentToolName As String

        Dim pic As stdole.IPictureDisp
        Dim ToolsNamePic_Path As String '工具图片路径
        Dim ToolName As String, ToolsGroup As String, ToolsDescribe As String
        Dim Lines
        Dim ToolsListText = GetResourceText1("Excel工具.ToolList.ini")
        If ToolsListText = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", vbInformation, "Excel工具")
        End If
        Lines = Split(ToolsListText, vbCrLf)
        Dim Line As Integer
        ' Both sides are lowercased, so matching ignores case. An empty keyword gives "**", which
        ' matches every tool; ?, # and [ typed by the user act as Like wildcards.
        Dim substr As String = "*" & LCase(Search_Com.Text) & "*"
        ' Pos keeps the zero-based row index of the row whose name equals Me.Tag.
        CurrentToolName = Me.Tag '当前选择工具
        Dim Pos As Integer
        With L1
            .Items.Clear()
            .Groups.Add("工具集功能", "工具集功能")
            .Groups.Add("Excel内置功能", "Excel内置功能")
            For Line = 0 To UBound(Lines)
                If InStr(Lines(Line), "●") > 0 Then
                    Items = Split(Lines(Line), "●")
                    If UBound(Items) = 4 Then
                        ToolsGroup = Items(0) '工具集功能分组
                        ToolName = Items(2) '工具名称
                        MSO = Items(3)
                        ToolsDescribe = Items(4) '工具功能描述
                        ToolsNamePic_Path = GetToolsPath() & "\ico\" & ToolName & ".jpg" '工具图片路径
                        ' Group and name are matched as one string; group "数据" and name "去重" match
                        ' the keyword "据去".
                        If LCase(ToolsGroup & ToolName) Like substr Then
                            ' Each icon is loaded only once per name and reused on later
                            ' refreshes.
                            If Not ImageList1.Images.ContainsKey(ToolName) Then ImageList1.Images.Add(ToolName, LoadImageCopy(ToolsNamePic_Path))
                            x = x + 1
                            ' The leading space is removed again by Trim in GetSelectedItemToName.
                            Dim lvt = .Items.Add(" " & ToolName)
                            lvt.SubItems.Add(ToolsGroup)
                            lvt.SubItems.Add(ToolsDescribe)
                            lvt.ImageKey = ToolName
                            lvt.Group = L1.Groups.Item("工具集功能")
                            lvt = Nothing
                            If CurrentToolName = ToolName Then Pos = x - 1
                        End If
                    End If
                End If
            Next
            If mAPPName = "OFFICE" Then
                If ExcelControl_Dic.count = 0 Then Exit Sub
                Dim keyword = Search_Com.Text
                ' Built-in controls are searched only when the keyword has at least two
                ' characters, so a short keyword shows only tool rows.
                If Len(keyword) < 2 Then Exit Sub
                substr = "*" & LCase(keyword) & "*"
                For Each Key In ExcelControl_Dic.keys() '遍历字典
                    ToolName = Key.ToString()
                    Items = ExcelControl_Dic(Key)
                    SubItem = Items(0)
                    MSO = Items(1)
                    ToolsDescribe = Items(2)
                    ' The key is matched against "IDMso|menu group"; the "|" stops a match from
                    ' spanning the end of one field and the start of the other.
                    If LCase(MSO & "|" & ToolsDescribe) Like substr Then
                        ' The icon is requested using the entry's first field, and the image is
                        ' keyed by the dictionary key.
                        pic = xlApp.CommandBars.GetImageMso(SubItem, 16, 16)
                        ImageList1.Images.Add(ToolName, GetImage(pic))
                        x = x + 1
                        ' Row text is the IDMso, column 3 holds the menu group, and the hidden
                        ' column holds the first field.
                        Dim lvt = .Items.Add(" " & MSO)
                        lvt.SubItems.Add("内置功能")
                        lvt.SubItems.Add(ToolsDescribe)
                        lvt.SubItems.Add(SubItem)
                        lvt.Group = L1.Groups.Item("Excel内置功能")
                        lvt.ImageKey = ToolName
                        lvt.BackColor = Color.AntiqueWhite
                        lvt = Nothing
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub Search_Com_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Search_Com.MouseDoubleClick
        Search_Com.Text = ""
    End Sub
    Private Sub Search_Com_TextChanged(sender As Object, e As System.EventArgs) Handles Search_Com.TextChanged
        加载列表()
    End Sub

    Private Sub L1_Click(sender As Object, e As System.EventArgs) Handles L1.Click
        mSaveSetting("搜索工具_搜索关键字", Search_Com.Text)
    End Sub

    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        Dim 工具Name = GetSelectedItemToName()
        If 工具Name <> "" Then RunMacro(工具Name, 1)
        mSaveSetting("搜索工具_搜索关键字", Search_Com.Text)
        mSaveSetting("搜索工具_双击关闭窗体", Close_Chk.Checked)
        ' Dispose closes the form once the tool has run and the settings are saved.
        If Close_Chk.Checked Then Call Me.Dispose() ' 双击后关闭窗体
    End Sub
    ''' <summary>
    ''' Returns "" unless exactly one row is selected. For a built-in row it joins text, column 3
    ''' and the hidden column with ‖; a row " FileSave" with "文件" and "保存" yields "FileSave‖文件‖保存".
    ''' </summary>
    Function GetSelectedItemToName() As String
        GetSelectedItemToName = ""
        ' Any error jumps to lp, leaving the "" set above as the result.
        On Error GoTo lp
        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Dim LV = .SelectedItems(0)
                    Dim 工具名称 As String
                    Dim CommandBarControls_Tag As String
                    Dim CommandBarControls_Msoid As String, 工具Position As String
                    工具名称 = Trim(LV.Text)
                    工具Position = LV.SubItems(1).Text
                    If 工具Position = "内置功能" Then
                        CommandBarControls_Msoid = LV.SubItems(3).Text
                        CommandBarControls_Tag = LV.SubItems(2).Text
                        工具名称 = (工具名称 & "‖" & CommandBarControls_Tag & "‖" & CommandBarControls_Msoid)
                    End If
                    GetSelectedItemToName = 工具名称
                    LV = Nothing
                End If
            End If
        End With
lp:
    End Function
    Private Sub L1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged
        If L1.SelectedItems.Count = 1 Then  '如果选择多于1个高亮的话将不会显示提示
            ' Static creates one ToolTip on the first call and reuses it for every later
            ' selection.
            Static tip As New ToolTip
            tip.SetToolTip(L1, L1.SelectedItems.Item(0).SubItems(2).Text) '选中行的说明作为提示
        End If
    End Sub
    Private Sub Search_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Search_Com.SelectedIndexChanged
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Search_Com.Text = ""
    End Sub

    Private Sub 添加为常用ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 添加为常用ToolStripMenuItem.Click
        Dim 工具Name = GetSelectedItemToName()
        If 工具Name <> "" Then
            ' Appends the name to the UseToolName registry entry, and then RefreshUseTool updates
            ' the frequently-used list.
            AddTextToRegistry("UseToolName", 工具Name)
            RefreshUseTool()
        Else
            Msgboxa("请先选择工具名称", 1)
        End If
    End Sub

    Private Sub 设置快捷键ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 设置快捷键ToolStripMenuItem.Click
        ' Turning TopMost off keeps this form from staying above the shortcut form opened next.
        TopMost = False
        Dim FormShortcu1 As New a_快捷键
        Dim 工具Name = GetSelectedItemToName()
        If 工具Name <> "" Then
            With FormShortcu1
                .ToolName_Com.Text = 工具Name
                .Show()
            End With
        Else
            Msgboxa("请先选择工具名称", 1)
        End If
    End Sub

    Private Sub Search_Com_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Search_Com.MouseWheel
        Dim mev As System.Windows.Forms.HandledMouseEventArgs = e
        ' Marking the wheel event handled stops it from changing the combo selection, which would
        ' change the text and rerun the search.
        mev.Handled = True
    End Sub

    Private Sub 添加到右键菜单ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 添加到右键菜单ToolStripMenuItem.Click
        ' Turning TopMost off keeps this form from covering the menu management form.
        TopMost = False
        Dim FormRightMenu1 As New a_右键菜单管理
        Dim 工具Name = GetSelectedItemToName()
        If 工具Name <> "" Then
            With FormRightMenu1
                .ToolName_Com.Text = 工具Name
                .Show()
            End With
        Else
            Msgboxa("请先选择工具名称", 1)
        End If
    End Sub
End Class
