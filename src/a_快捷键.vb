''' <summary>
''' A form for binding keyboard shortcuts to tools, which keeps a three-column list (tool name,
''' displayed shortcut, and a hidden Excel OnKey code). On load it fills the tool combo from a
''' resource list and the shortcut combo from generated key combinations, then restores saved rows.
''' Add, replace, delete and clear all keep the list rows and HotKeyDic in step, and undo a removed
''' key's binding through xlApp.OnKey. Closing through Button2 saves the rows as setting text, calls
''' SetHotKey and disposes the form.
''' </summary>
Public Class a_快捷键
    ''' <summary>
    ''' Two-way map in one key space, from tool name to displayed shortcut and from displayed
    ''' shortcut to tool name, so one lookup finds a clash from either side.
    ''' </summary>
    Dim HotKeyDic
    ''' <summary>
    ''' Holds the form's Name, which later serves as the title of the confirmation message boxes.
    ''' </summary>
    Dim mToolName As String

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        Call InitializationListView()
        Call 加载工具列表()
        Call 加载快捷键列表()
        Call GetHotKeyList()
        Call SetTs()
    End Sub

    Sub InitializationListView() '初始化列表样式 
        With L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("工具名称", 280, HorizontalAlignment.Left)
            .Columns.Add("快捷键", 280, HorizontalAlignment.Left)
            ' Zero width hides the OnKey code column, which is only read back when a binding is
            ' removed or saved.
            .Columns.Add("快捷键码", 0, HorizontalAlignment.Left)
        End With
        HotKeyDic = CreateObject("scripting.dictionary")
    End Sub

    Sub 加载工具列表() '加载可设置快捷键的工具列表
        Dim i As Integer
        Dim ToolList, ThisTool
        Dim AllTool, ToolName As String
        Dim ToolDic
        ToolDic = CreateObject("scripting.dictionary")
        AllTool = M_Main.GetResourceText1("Excel工具.ToolList.ini")
        If AllTool = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", 64, "Excel工具")
        Else
            ' Only lines that contain "●" and split into exactly five fields count, and the third
            ' field is the tool name.
            ToolList = Split(AllTool, vbCrLf)
            For i = 0 To UBound(ToolList)
                If InStr(ToolList(i), "●") > 0 Then '判断记录中是否有分隔符，以便截取工具名称信息
                    ThisTool = Split(ToolList(i), "●")
                    If UBound(ThisTool) = 4 Then
                        ToolName = ThisTool(2)
                        ' Dictionary keys stay unique, so a tool listed twice shows once in the
                        ' combo.
                        ToolDic(ToolName) = 0 '过滤重复
                    End If
                End If
            Next
            ToolName_Com.Items.AddRange(ToolDic.keys)
            ToolName_Com.Sorted = True
        End If
    End Sub

    Sub 加载快捷键列表()
        With HotKey_Com
            Dim mCtrl, mKey
            Dim mKeyList As String
            Dim i, j As Byte
            mCtrl = {"", "Ctrl+", "Ctrl+Shift+", "Ctrl+Shift+Alt+"}
            mKey = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", _
            "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", _
            "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", _
            "U", "V", "W", "X", "Y", "Z"}
            ' Starts at 1, so digits and letters always get a modifier, giving 3 prefixes × 36
            ' keys = 108 items.
            For j = 1 To UBound(mCtrl)
                For i = 0 To UBound(mKey)
                    mKeyList = mKey(i)
                    ' Digits stay bare and letters get braces, e.g. "Ctrl+{A}".
                    If mKeyList Like "[0-9]" Then
                        .Items.Add(mCtrl(j) & mKeyList)
                    Else
                        .Items.Add(mCtrl(j) & "{" & mKeyList & "}")
                    End If
                Next i
            Next j
            mKey = {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"}
            ' Starts at 0, so function keys are also offered with no modifier, giving 4 × 12 = 48
            ' items. None of these match the single-digit pattern, so all are braced.
            For j = 0 To UBound(mCtrl)
                For i = 0 To UBound(mKey)
                    mKeyList = mKey(i)
                    If mKeyList Like "[0-9]" Then
                        .Items.Add(mCtrl(j) & mKeyList)
                    Else
                        .Items.Add(mCtrl(j) & "{" & mKeyList & "}")
                    End If
                Next i
            Next j
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub

    Sub SetTs()
        Dim str As String
        str = "PS: 设置快捷键建议不要设置成Excel本身常用的快捷键 如Ctrl+C等"
        str = str & vbCrLf & vbCrLf & "    如遇设置的快捷键和其他软件冲突了，请自行修改"
        str = str & vbCrLf & vbCrLf & "    已设列表中 双击可修改，右键可删除"
        str = str & vbCrLf & vbCrLf & "    快速设置方法：在界面上Ctrl+Shift点击工具"
        ts.Text = str
    End Sub

    ''' <summary>
    ''' The rows are saved before SetHotKey runs, and Dispose comes last because it ends the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call SaveHotKeyList()
        Call SetHotKey() '设置快捷键
        Me.Dispose()
    End Sub

    Private Sub HotKey_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HotKey_Com.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Before adding a row, this resolves clashes on either side: the tool already has a shortcut,
    ''' or the shortcut already belongs to another tool.
    ''' </summary>
    Sub AddHotKeyToList() '新加一个快捷键
        Dim ToolName, HotKey, RealHotKey As String
        ToolName = ToolName_Com.Text
        HotKey = HotKey_Com.Text
        ' The longest prefix is replaced first. "Ctrl+Shift+{A}" becomes "^+{A}"; if "Ctrl+" were
        ' replaced first it would become "^Shift+{A}".
        RealHotKey = Replace(HotKey, "Ctrl+Shift+Alt+", "^+%")
        RealHotKey = Replace(RealHotKey, "Ctrl+Shift+", "^+")
        RealHotKey = Replace(RealHotKey, "Ctrl+", "^")
        If HotKeyDic.exists(ToolName) = True Then
            If HotKeyDic(ToolName) = HotKey Then
                Call Msgboxa("已添加到列表", 1)
                Exit Sub
            Else
                Dim str As String
                str = "【" & ToolName
                str = str & "】已设置了快捷键【"
                If MsgBox(str & HotKeyDic(ToolName) & "】是否改替换为【" & HotKey & "】", vbYesNo + vbInformation, mToolName) = vbNo Then Exit Sub
                Call DeleteListItem(ToolName)
                ' The old shortcut's entry is looked up through the tool's entry, so it has to be
                ' removed before the tool's own entry.
                Call HotKeyDic.remove(HotKeyDic(ToolName))
                Call HotKeyDic.remove(ToolName)
            End If
        End If
        If HotKeyDic.exists(HotKey) = True Then
            Dim str As String
            str = "快捷键：【" & HotKey
            str = str & "】已被设置了【"
            If MsgBox(str & HotKeyDic(HotKey) & "】是否改替换为【" & ToolName & "】", vbYesNo + vbInformation, mToolName) = vbNo Then Exit Sub
            ' Unlike DeleteListItem, this removes the row without calling xlApp.OnKey.
            Call DeleteListItem1(HotKey)
            ' This removes the other tool's reverse entry, again before the shortcut entry it is
            ' looked up through.
            Call HotKeyDic.remove(HotKeyDic(HotKey))
            Call HotKeyDic.remove(HotKey)
        End If
        With L1.Items
            .Add(ToolName)
            .Item(.Count - 1).SubItems.Add(HotKey)
            .Item(.Count - 1).SubItems.Add(RealHotKey)
        End With
        HotKeyDic(ToolName) = HotKey
        HotKeyDic(HotKey) = ToolName

    End Sub

    ''' <summary>
    ''' Scans from the end and stops at the first row with this tool name. Calling OnKey with only
    ''' the key gives the key back its normal Excel meaning.
    ''' </summary>
    Sub DeleteListItem(ToolName As String) '去掉L1里面有工具
        With L1
            Dim i As Integer
            Dim RealHotKey As String
            For i = .Items.Count - 1 To 0 Step -1
                If .Items(i).Text = ToolName Then
                    RealHotKey = .Items(i).SubItems(2).Text
                    xlApp.OnKey(RealHotKey)
                    .Items(i).Remove()
                    Exit Sub
                End If
            Next i
        End With
    End Sub

    Sub DeleteListItem1(KeyName As String) '去掉L1里面有此快捷键
        With L1
            Dim i As Integer
            For i = .Items.Count - 1 To 0 Step -1
                If .Items(i).SubItems(1).Text = KeyName Then
                    .Items(i).Remove()
                    Exit Sub
                End If
            Next i
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stops before any dictionary lookup when either combo is empty.
        If HotKey_Com.Text = "" Or ToolName_Com.Text = "" Then Call Msgboxa("工具名称 或快捷键不能为空", 1) : Exit Sub '添加快捷键
        Call AddHotKeyToList()
    End Sub

    ''' <summary>
    ''' Copies the selected row into the combos, so pressing the add button again goes through the
    ''' replace path in AddHotKeyToList.
    ''' </summary>
    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        With L1
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                ToolName_Com.Text = .SelectedItems(0).Text
                HotKey_Com.Text = .SelectedItems(0).SubItems(1).Text  '转添加事件
            End If
        End With
    End Sub

    Private Sub 删除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除ToolStripMenuItem.Click
        With L1 '删除设置
            If .Items.Count > 0 And .SelectedItems.Count = 1 Then
                Dim ToolName, HotKey, RealHotKey As String
                ToolName = .SelectedItems(0).Text
                HotKey = .SelectedItems(0).SubItems(1).Text
                RealHotKey = .SelectedItems(0).SubItems(2).Text
                If MsgBox("是否删除【" & ToolName & "】的快捷键设置", vbYesNo + vbInformation, mToolName) = vbYes Then
                    ' The row, the OnKey binding and both directions of the map are removed
                    ' together, so no half of a pair is left behind.
                    .SelectedItems(0).Remove()
                    xlApp.OnKey(RealHotKey)
                    HotKeyDic.Remove(HotKey)
                    HotKeyDic.Remove(ToolName)
                End If
            Else : Call Msgboxa("请选择要删除的项", 1)
            End If
        End With
    End Sub

    Sub SaveHotKeyList() '保存已设工具快捷键
        Dim mStr() As Object
        Dim i As Integer
        With L1
            Dim n As Integer
            n = .Items.Count
            If n > 0 Then
                ' ReDim with n gives indexes 0 to n, and only 0 to n-1 are filled. Each row is
                ' stored as "tool|shortcut|code".
                ReDim mStr(n)
                For i = 0 To n - 1
                    mStr(i) = .Items(i).Text & "|" & .Items(i).SubItems(1).Text & "|" & .Items(i).SubItems(2).Text
                Next i
                Call mSaveSetting("已设快捷键", Join(mStr, vbCrLf))
            Else
                Call mSaveSetting("已设快捷键", "")
            End If
        End With
    End Sub

    Sub GetHotKeyList() '获取已设快捷键工具列表 加列
        Dim str As String, str1 As String
        ' These seven rows are used as the default only when mGetSetting finds no saved value.
        str = "智能加边框|Ctrl+Shift+{A}|^+{A}" & vbCrLf
        str = str & "自动筛选|Ctrl+{Q}|^{Q}" & vbCrLf
        str = str & "复制单元格内容为纯文本|Ctrl+Shift+{C}|^+{C}" & vbCrLf
        str = str & "打开当前表格所在文件夹|Ctrl+{F12}|^{F12}" & vbCrLf
        str = str & "多功能筛选|Ctrl+Shift+{Q}|^+{Q}" & vbCrLf
        str = str & "快速选择到最后一行|Ctrl+Shift+{Down}|^+{Down}" & vbCrLf
        str = str & "快速查找|Ctrl+Shift+{F}|^+{F}"
        Dim mAr, mAr1
        Dim i As Integer
        Dim HK, TN As String
        Dim HHK As ListView
        str1 = mGetSetting("已设快捷键", str)
        If str1 <> "" Then
            mAr = Split(str1, vbCrLf)
            HHK = L1
            For i = 0 To UBound(mAr)
                mAr1 = Split(mAr(i), "|")
                ' Lines that do not split into exactly three fields, such as an empty line, are
                ' skipped.
                If UBound(mAr1) = 2 Then
                    ' HK takes the first field, which SaveHotKeyList writes as the tool name, and
                    ' TN takes the displayed shortcut. The map is filled both ways, so it matches
                    ' what AddHotKeyToList builds.
                    HK = mAr1(0)
                    If HK <> "" Then
                        TN = mAr1(1)
                        HotKeyDic(HK) = TN
                        HotKeyDic(TN) = HK
                        With HHK.Items.Add(HK)
                            .SubItems.Add(TN)
                            .SubItems.Add(mAr1(2))
                        End With
                    End If
                End If
            Next i
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If MsgBox("是否清空所有已添加的快捷键列表", vbInformation + vbYesNo) = vbYes Then
            Dim i As Integer
            With L1
                If .Items.Count > 0 Then
                    Dim RealHotKey As String
                    ' Each row's OnKey code is unbound before the rows and map are cleared,
                    ' because the codes live only in the hidden column.
                    For i = .Items.Count - 1 To 0 Step -1
                        RealHotKey = .Items(i).SubItems(2).Text
                        xlApp.OnKey(RealHotKey)
                    Next
                End If

                .Items.Clear()
                HotKeyDic.removeAll()
            End With
        End If
    End Sub

    Private Sub L1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L1.MouseMove

    End Sub

    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub ToolName_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolName_Com.SelectedIndexChanged

    End Sub
End Class
