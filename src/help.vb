''' <summary>
''' Help window that lists tools read from the embedded ToolList.ini and shows a picture for the
''' chosen one. On load, the list view is set up first, then the group combo is filled, then the
''' tool list is filled. Typing in Search_Com refills the list through the same loader. Selecting a
''' row loads "&lt;tool name&gt;.png" from the help folder under the tools path. Me.Tag names the
''' tool to highlight when the list is filled.
''' </summary>
Public Class help

    Private Sub help_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.ActiveControl = Panel1 '这个默认焦点
        InitializationListView()
        加载分组()
        加载列表()
    End Sub
    Sub InitializationListView()
        With L1
            .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None '列标题样式
            .FullRowSelect = True '要么不选,要么选择整行
            .LabelEdit = False '是否可编辑
            .View = View.Details '显示方式
            .BorderStyle = BorderStyle.None '边框的类型
            .Columns.Add("工具名称", 400, HorizontalAlignment.Center)
            .HideSelection = False '使焦点离开控件的时候依然能保持被选状态
        End With
    End Sub

    ''' <summary>
    ''' Both controls stretch to 50 px above the form's bottom edge, and the panel also stops 20 px
    ''' from its right edge.
    ''' </summary>
    Private Sub help_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        With L1
            .Height = Me.Height - .Top - 50
        End With
        With Panel1
            .Height = Me.Height - .Top - 50
            .Width = Me.Width - .Left - 20
        End With
    End Sub

    ''' <summary>
    ''' Toggles between maximized and normal window state.
    ''' </summary>
    Private Sub help_pic_DoubleClick(sender As Object, e As EventArgs)
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized  '窗口最大化
        Else : Me.WindowState = FormWindowState.Normal '窗口即常规
        End If
    End Sub

    Private Sub help_pic_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Fills the combo with each distinct group name, the first of exactly five "●"-separated
    ''' fields on a line. The dictionary keys drop duplicates and keep first-seen order.
    ''' </summary>
    Sub 加载分组()
        Dim i As Integer
        Dim FZ As Object
        Dim ToolH As String
        Dim ToolHH As Object
        Dim ToolH1 As String
        Dim dic_FZ As Object


        dic_FZ = CreateObject("scripting.dictionary")

        '加载工具列表文件
        ToolH = M_Main.GetResourceText1("Excel工具.ToolList.ini") '这是加载工具名称

        ' With no list text the combo is left untouched.
        If ToolH = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Excel工具")
            Exit Sub
        End If

        ToolHH = Split(ToolH, vbCrLf)

        For i = 0 To UBound(ToolHH)
            If InStr(ToolHH(i), "●") > 0 Then
                FZ = Split(ToolHH(i), "●")
                If UBound(FZ) = 4 Then
                    ToolH1 = FZ(0)
                    dic_FZ(ToolH1) = 0
                End If
            End If
        Next

        Search_Com.Items.AddRange(dic_FZ.keys)

    End Sub


    ''' <summary>
    ''' Lists the third field of each valid line. It skips the five names preset in dicFZ and keeps
    ''' only lines whose lowercased group plus tool name matches the search text anywhere.
    ''' </summary>
    Sub 加载列表()
        On Error GoTo L0
        Dim i As Integer, zhzm As Integer, selIdx As Integer
        Dim ToolH As String
        Dim SS As Object
        Dim ToolHH As Object
        Dim ToolH1 As String
        Dim key As String
        Dim ToolName As String
        Dim BG_Tool As String
        Dim dicFZ As Object
        Dim mTag As String

        Dim Rezult As String
        dicFZ = CreateObject("scripting.dictionary")
        ' Tools with these names are never listed.
        dicFZ("记事本") = 0
        dicFZ("计算器") = 0
        dicFZ("Word") = 0
        dicFZ("PPT") = 0
        dicFZ("画图") = 0
        '加载工具列表文件
        ToolH = M_Main.GetResourceText1("Excel工具.ToolList.ini") '这是加载工具名称

        ' Execution goes on after the message. Split of empty text gives one empty line with no
        ' "●", so nothing is added and the Items(0) call below raises an error that jumps to L0.
        If ToolH = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Excel工具")
        End If

        ToolHH = Split(ToolH, vbCrLf)

        ' Example: search "Word" gives "*word*", which matches group "Excel" with tool "WordCount"
        ' as "excelwordcount". An empty search gives "**", which matches every line.
        key = "*" & LCase(Search_Com.Text) & "*"

        mTag = Me.Tag
        With L1
            .Items.Clear()
            For i = 0 To UBound(ToolHH)
                If InStr(ToolHH(i), "●") > 0 Then
                    SS = Split(ToolHH(i), "●")
                    If UBound(SS) = 4 Then
                        ToolH1 = SS(0)
                        BG_Tool = SS(2)
                        If dicFZ.exists(BG_Tool) = False Then
                            ToolName = SS(3)
                            Rezult = SS(4)

                            If LCase(ToolH1 & BG_Tool) Like key Then
                                ' zhzm counts the rows added so far, so zhzm - 1 is the index of
                                ' the row just added.
                                zhzm = zhzm + 1
                                .Items.Add(BG_Tool)  '工具名称
                                If mTag = BG_Tool Then '添加工具列表后。返回本工具并高亮
                                    selIdx = zhzm - 1  '定位到工具名称所在的位置
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' selIdx stays 0 when no row matches Me.Tag, so the first row is selected.
            .Items(selIdx).Selected = True
            .Items(selIdx).EnsureVisible()

            Me.ActiveControl = L1


            .Sort()  '升序
            .Sorting = SortOrder.Ascending


        End With
L0:
    End Sub


    Private Sub Search_Com_TextChanged(sender As Object, e As EventArgs) Handles Search_Com.TextChanged
        加载列表()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub help_pic_Click_1(sender As Object, e As EventArgs) Handles help_pic.Click
        Me.ActiveControl = Panel1
    End Sub
    ''' <summary>
    ''' The new image is set before the old one is disposed, so the picture box never holds a
    ''' disposed image. Disposing also releases the file that Image.FromFile keeps open.
    ''' </summary>
    Private Sub L1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles L1.ItemSelectionChanged
        On Error GoTo L0
        Dim pic As String, tt As String
        If e.IsSelected = True Then
            pic = M_Main.GetToolsPath & "help\"
            tt = e.Item.Text
            Dim oldImg As Image = help_pic.Image
            help_pic.Image = Image.FromFile(pic & tt & ".png")
            If oldImg IsNot Nothing Then oldImg.Dispose()
        End If
        Exit Sub
L0:
        ' Reached when the png is missing or cannot be read. The error description is shown with
        ' the message.
        M_Main.Msgboxa("未找到帮助文件" & vbLf & Err.Description, 1)
    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub

    Private Sub Search_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Search_Com.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' When the search text equals the string NumToStr builds from this digit string, this
        ' clears the NewID setting, empties the backup file and resets NewTime. Any other text
        ' just clears the search box.
        If Search_Com.Text = M_Main.NumToStr("000660007000072000630006900072000700007100067") Then
            M_Main.mSaveSetting(M_Main.NewID, "")
            M_Main.WriteTxt(M_Main.mBackUpPath, "", OpenMode.Output)
            M_Main.NewTime = ""
        Else
            Search_Com.Text = ""
        End If
    End Sub
End Class
