''' <summary>
''' Lets the user build four right-click menu lists (cell, whole row, whole column, sheet tab) from
''' a tool list read from a resource, and save them. On load, the tool names fill ToolName_Com, and
''' each saved menu is read back into its own group in ListView L1. Items can be added, deleted or
''' moved up and down within their group. Nothing is stored until Button5 writes every group back
''' under "Excel工具-" plus the group key and then calls RefreshMenu for each menu.
''' </summary>
Public Class a_右键菜单管理
    Private Sub 右键菜单管理_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = 1 '禁止调整大小
        End With

        With MenuName_Com
            .Items.AddRange(New Object() {"单元格右键", "整行右键", "整列右键", "工作表标签右键"})
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' With DropDownList style, setting Text selects the matching item, so the cell menu is
            ' the default target for Button1.
            .Text = "单元格右键"
        End With

        ' Columns and groups must exist before 加载右键菜单列表 adds grouped items.
        InitializationListView()
        加载工具列表()
        加载右键菜单列表()

    End Sub
    Public Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable '表头不可点击
            .FullRowSelect = True '选择整行 只在report模筒视图起作用 
            .LabelEdit = False '可以编辑项的文本标签。 
            .View = View.Details
            .GridLines = True '显示网格
            .Columns.Add("工具名称-双击删除", 280, HorizontalAlignment.Left)
        End With

    End Sub
    Public Sub 加载工具列表()

        Dim mDic: mDic = CreateObject("scripting.dictionary")
        Dim mStr As String: mStr = M_Main.GetResourceText1("Excel工具.ToolList.ini")
        ' An empty resource leaves the combo box empty and stops here.
        If mStr = "" Then MsgBox("Excel工具-工具列表不存在或为空", vbInformation, "Excel工具") : Exit Sub

        Dim mTmpArr: mTmpArr = Split(mStr, vbCrLf)
        Dim mArr

        For i = 0 To UBound(mTmpArr)
            If InStr(mTmpArr(i), "●") > 0 Then
                mArr = Split(mTmpArr(i), "●")
                ' Only lines with exactly five "●"-separated fields count, e.g. "a●b●X●c●d" gives
                ' UBound 4 and adds X, unless the first field is "主体功能". The dictionary drops
                ' duplicate names.
                If UBound(mArr) = 4 And mArr(0) <> "主体功能" Then
                    mDic(CStr(mArr(2))) = 0
                End If
            End If
        Next
        ToolName_Com.Items.AddRange(mDic.keys)
        ToolName_Com.Sorted = True

    End Sub
    Public Sub 加载右键菜单列表()

        Dim mStr As String

        With L1
            .Items.Clear()
            ' Each group's key and header are the same string, so AddToListView can use
            ' Group.Header where a key is expected.
            .Groups.Add("单元格右键", "单元格右键")
            .Groups.Add("工作表标签右键", "工作表标签右键")
            .Groups.Add("整行右键", "整行右键")
            .Groups.Add("整列右键", "整列右键")

            ' Setting names are "Excel工具-" & group key, the same names 读取Group saves under.
            mStr = mGetSetting("Excel工具-单元格右键", "")
            AddToListView(mStr, "单元格右键")

            mStr = mGetSetting("Excel工具-工作表标签右键", "")
            AddToListView(mStr, "工作表标签右键")

            mStr = mGetSetting("Excel工具-整行右键", "")
            AddToListView(mStr, "整行右键")

            mStr = mGetSetting("Excel工具-整列右键", "")
            AddToListView(mStr, "整列右键")

        End With

    End Sub
    ''' <summary>
    ''' Adds each vbLf-separated name from mListStr to the group GroupKey, skipping names already in
    ''' that group. The same name may appear in several groups.
    ''' </summary>
    Public Sub AddToListView(ByVal mListStr As String, ByVal GroupKey As String)

        If mListStr = "" Then Exit Sub
        Dim MyDict: MyDict = CreateObject("scripting.dictionary")
        Dim Tmp: Tmp = Split(mListStr, vbLf)
        Dim mStr As String, m As ListViewItem
        Dim StarSearchIndex As Integer

        With L1
            For i = 0 To UBound(Tmp)
                mStr = Tmp(i) '功能名
                MyDict.RemoveAll()
                ' Exact, non-prefix text search from index 0 finds the first item with this name
                ' in any group.
                If .Items.Count > 0 Then m = .FindItemWithText(mStr, False, 0, False) Else m = Nothing
                If m Is Nothing Then GoTo NewItem

                ' Walks every later match, collecting the headers of all groups that already hold
                ' this name; it stops once the next start index passes the last item.
                While Not m Is Nothing
                    StarSearchIndex = m.Index + 1
                    MyDict(m.Group.Header) = 0
                    If StarSearchIndex >= .Items.Count Then Exit While
                    m = .FindItemWithText(mStr, False, StarSearchIndex, False)
                End While

                ' Not binds looser than =, so this is true when GroupKey is already among the
                ' collected groups.
                If Not MyDict.exists(GroupKey) = False Then
                    Msgboxa("该功能已添加", 1)
                Else
' Reached directly when no item has this name, which skips the group check.
NewItem:
                    With .Items.Add(mStr)
                        .Group = L1.Groups(GroupKey)
                    End With
                End If
            Next
        End With

    End Sub
    Private Sub Search_Com_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolName_Com.MouseWheel, MenuName_Com.MouseWheel
        Dim HE As HandledMouseEventArgs = e
        ' Marking the wheel event handled keeps scrolling from changing the combo box selection.
        HE.Handled = True
    End Sub
    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        删除选项()
    End Sub
    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim mStr As String: mStr = ToolName_Com.Text
        If mStr <> "" Then AddToListView(mStr, MenuName_Com.Text)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Dim mStr As String, mStr_GroupKey As String, mStr_GroupKey1 As String
                    Dim I As Integer
                    Dim G As ListViewGroup = .SelectedItems(0).Group
                    ' Position is taken inside the group because L1.Items order can differ from
                    ' the order shown within groups.
                    I = G.Items.IndexOf(.SelectedItems(0)) 'listview重排序后 index也会改变
                    If I > 0 Then

                        mStr_GroupKey = .SelectedItems(0).Group.Header
                        mStr_GroupKey1 = G.Items(I - 1).Group.Header
                        If mStr_GroupKey = mStr_GroupKey1 Then

                            mStr = .SelectedItems(0).Text
                            ' Moving swaps only the texts of the two neighbours and then moves the
                            ' selection, so the ListViewItem objects stay where they are.
                            .SelectedItems(0).Text = G.Items(I - 1).Text
                            G.Items(I - 1).Text = mStr
                            G.Items(I).Selected = False
                            G.Items(I - 1).Selected = True

                        Else : Msgboxa("已是该项最顶层", 1)
                        End If

                    End If
                End If
            End If
        End With

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        With L1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    Dim mStr As String, mStr_GroupKey As String, mStr_GroupKey1 As String
                    Dim I As Integer
                    Dim G As ListViewGroup = .SelectedItems(0).Group
                    I = G.Items.IndexOf(.SelectedItems(0)) 'listview重排序后 index也会改变
                    ' The bottom item of a group is left as it is.
                    If I < G.Items.Count - 1 Then

                        mStr_GroupKey = .SelectedItems(0).Group.Header
                        mStr_GroupKey1 = G.Items(I + 1).Group.Header
                        If mStr_GroupKey = mStr_GroupKey1 Then

                            mStr = .SelectedItems(0).Text
                            .SelectedItems(0).Text = G.Items(I + 1).Text
                            G.Items(I + 1).Text = mStr
                            G.Items(I).Selected = False
                            G.Items(I + 1).Selected = True

                        Else : Msgboxa("已是该项最底层", 1)
                        End If

                    End If
                End If
            End If
        End With


    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        读取Group("单元格右键")
        读取Group("整行右键")
        读取Group("整列右键")
        读取Group("工作表标签右键")
        ' All four groups are saved before RefreshMenu is called for any menu.
        RefreshMenu("cell", "单元格右键")
        RefreshMenu("column", "整列右键")
        RefreshMenu("row", "整行右键")
        RefreshMenu("ply", "工作表标签右键")
        Msgboxa("右键菜单已更新", 1)

    End Sub
    ''' <summary>
    ''' Saves the texts of one group, in display order, as a single vbLf-joined string.
    ''' </summary>
    Public Sub 读取Group(ByVal GroupKey As String)

        Dim MyDict: MyDict = CreateObject("scripting.dictionary")
        Dim mStr As String

        With L1
            If .Groups(GroupKey).Items.Count > 0 Then
                For i = 0 To .Groups(GroupKey).Items.Count - 1
                    ' Dictionary keys drop repeated names and keep the first-seen order.
                    MyDict(.Groups(GroupKey).Items(i).Text) = 0
                Next
                mStr = Join(MyDict.keys, vbLf)
            Else
                ' An empty group saves "", which AddToListView treats as nothing to load.
                mStr = ""
            End If
        End With

        mSaveSetting("Excel工具-" & GroupKey, mStr)

    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        删除选项()
    End Sub

    Public Sub 删除选项()

        With L1
            ' Exactly one item must be selected. The removal only becomes lasting when Button5
            ' saves the groups.
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                Dim mTitle As String
                mTitle = .SelectedItems(0).Text
                If MsgBox("是否删除【" & mTitle & "】的设置", vbYesNo + vbInformation) = vbYes Then
                    .SelectedItems(0).Remove()
                End If
            Else : Msgboxa("请选择要删除的项", 1)
            End If
        End With

    End Sub

End Class
