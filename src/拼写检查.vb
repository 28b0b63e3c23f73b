''' <summary>
''' A spell-check result form: each row pairs a cell address with a flagged word, and the rows are
''' read back to act on the workbook through xlapp. Double-clicking a row selects that cell and,
''' when mark_Chk is ticked, bolds and colours every occurrence of the word in it. The context menu
''' appends a word to the exclusion file 拼写.txt under the tools path and drops its row. Button4
''' opens that same file.
''' </summary>
Public Class 拼写检查
    Dim new_Share As New M_Share
    Dim mToolName As String
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            '下面一句我认为是个错误，他影响最大化按钮
            '正确的方法应该是
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        ' Highlighting starts switched on; 选择单元格 reads this box again on each double-click.
        mark_Chk.Checked = True
        InitializationListView()

    End Sub
    ''' <summary>
    ''' Column order is a contract: the handlers below read Text as the cell address and SubItems(1)
    ''' as the word.
    ''' </summary>
    Public Sub InitializationListView()
        With List1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .GridLines = True
            .Columns.Add("单元格地址", 80, HorizontalAlignment.Center)
            .Columns.Add("有问题的单词", 200, HorizontalAlignment.Left)
        End With
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ViewToolHelp("英文" & Me.Name)
    End Sub

    Private Sub List1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.Click


    End Sub
    Public Sub 选择单元格()
        ' Any failure, such as an address Range cannot parse, jumps to the message box at label
        ' 200.
        On Error GoTo 200
        Dim mi As Boolean
        mi = mark_Chk.Checked
        '有些工作陈本表中有单元格合并的情况。比如3行3列的表格，第一列的前两行是合并的。如果用word标记，但没有标记第二个单元格的第一个单元格就无法定位
        '第二个单元格，毕竟合并单元格可以有多种组合模式，不像全标记或不标记这么好解决
        Dim ceren As String
        Dim ceneiron As String
        With List1
            If .Items.Count > 0 Then
                ' Only a single selected row is acted on; zero or several selected rows do
                ' nothing.
                If .SelectedItems.Count = 1 Then
                    '先选择单元格
                    ceren = .SelectedItems(0).Text
                    ceneiron = .SelectedItems(0).SubItems(1).Text
                    xlapp.Range(ceren).Select()
                    If mi Then
                        '标记选定单元格内的文本
                        Dim st As Integer = 1
                        Dim ii As Integer = 1
                        Dim en As Integer
                        Dim al As String
                        Dim jr As Integer
                        ' The word length pairs with each match position to pick the Characters
                        ' span to format.
                        en = Len(ceneiron)
                        ' Both the cell text and the word are lowercased, so the binary InStr
                        ' search matches case-insensitively.
                        al = LCase(xlapp.Range(ceren).Value)
                        ' The loop ends only when InStr returns 0. For example, in "Teh cat teh"
                        ' with the word "teh", the first match is at 1 and the next search starts
                        ' at 4. The second match is at 9, the next search starts at 12, and that
                        ' search finds nothing.
                        While ii = 1
                            jr = InStr(st, al, LCase(ceneiron), CompareMethod.Binary)
                            If jr > 0 Then
                                With xlapp.Range(ceren)
                                    .Characters(jr, en).Font.FontStyle = "加粗"
                                    .Characters(jr, en).Font.ColorIndex = 3
                                    ' The search resumes just past each match, so overlapping
                                    ' occurrences are not marked.
                                    st = jr + en
                                End With
                            Else
                                ii = 0
                            End If
                        End While

                    End If

                End If
            End If
        End With
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
200:    MsgBox(Err.Description, 1)
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        Call 选择单元格()
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

    End Sub

    Private Sub 排除该单词ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 排除该单词ToolStripMenuItem.Click
        Dim mi As String
        Dim ti As String
        With List1
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 1 Then
                    ti = .SelectedItems(0).SubItems(1).Text
                    mi = GetToolsPath() & "\Resource\拼写.txt"
                    ' The word is appended to the exclusion file and its row is removed, so the
                    ' list no longer shows it.
                    WriteTxt(ti, mi, OpenMode.Append)
                    .SelectedItems(0).Remove()
                    Msgboxa(ti & " 这个单词已添加以排除列表中", 1)
                End If
            End If
        End With
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim path As String
        ' This is the same exclusion file that the context menu appends to.
        path = GetToolsPath() & "\Resource\拼写.txt"
        OpenFolder(path)
    End Sub
End Class
