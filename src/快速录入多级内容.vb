''' <summary>
''' Opens a hidden template workbook from the tool's Resource folder, shows one tab per worksheet,
''' and fills up to seven cascading combo boxes from the chosen sheet. Row 1 of each sheet holds the
''' level headings, and each later row holds one path of values across columns A to G. Picking a
''' value at one level clears the deeper boxes and refills the next one with the distinct values
''' from rows that match every level above. Button2 writes the chosen values into the active Excel
''' row. The form's Tag carries the level count from the heading load to that write.
''' </summary>
Public Class 快速录入多级内容

    ''' <summary>
    ''' Name of the opened template workbook. It stays empty until 读取模板 succeeds, and 加载标题内容 and
    ''' Button1 skip their workbook access while it is empty.
    ''' </summary>
    Dim mBookName As String
    ''' <summary>
    ''' Sheet of the current tab, set by 加载标题内容. Every combo handler passes it to the level loaders.
    ''' </summary>
    Dim mSheetName As String

    ''' <summary>
    ''' A tab index of -1 leaves the sheet name empty in 加载标题内容, so nothing is loaded.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Call 加载标题内容(TabControl1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The workbook is closed without saving only while its window is still hidden, so after
    ''' Button1 shows it the user keeps it open to edit. Any error jumps to the end and is ignored.
    ''' </summary>
    Private Sub 快速录入多级内容_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        On Error GoTo Errhand
        If xlApp.Workbooks("多级下拉.xlsx").Windows(1).Visible = False Then
            xlApp.Workbooks("多级下拉.xlsx").Close(False)
        End If

Errhand:
    End Sub

    ''' <summary>
    ''' 读取模板 disposes the form when the template file is missing, and the IsDisposed check stops the
    ''' heading load on a disposed form.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False ' None 是禁用， True 是启用 
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle '避免拖动改变大小 留个最小最大
        End With
        Call 读取模板()
        If Me.IsDisposed Then Exit Sub
        Call 加载标题内容(0)
    End Sub

    ''' <summary>
    ''' The workbook window is hidden so it acts only as a data source. Each tab is named after its
    ''' sheet, and 加载标题内容 later uses the tab text to find that sheet.
    ''' </summary>
    Sub 读取模板()
        Dim rng As Object
        Dim sShtuName
        Dim mPath As String = GetToolsPath() & "\Resource\多级下拉.xlsx"
        ' Dir returns an empty string when no file exists at the path.
        If Dir(mPath) = "" Then
            Call Msgboxa("工具所在路径下缺少 多级下拉.xlsx", 1)
            Me.Dispose()
            Exit Sub
        End If


        xlApp.ScreenUpdating = False
        rng = xlApp.Workbooks.Open(mPath)
        rng.Windows(1).Visible = False
        mBookName = rng.name
        With TabControl1
            .TabPages.Clear()
            For Each sShtuName In rng.sheets
                .TabPages.Add(sShtuName.name)
            Next
        End With
        xlApp.ScreenUpdating = True

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ViewToolHelp("快速录入多级内容")
    End Sub

    ''' <summary>
    ''' Loads the headings for the tab at mIndex, shows only the controls whose level is within the
    ''' heading count, and then loads level one.
    ''' </summary>
    Public Sub 加载标题内容(ByVal mIndex As Integer)
        Dim ShtName As String, mt As Object, tx As String
        Dim ROU%
        Dim i%, v

        If mIndex >= 0 Then ShtName = TabControl1.TabPages(mIndex).Text

        If ShtName = "" Then
            Exit Sub
        End If

        If mBookName = "" Then Exit Sub
        mSheetName = ShtName

        With xlApp.Workbooks(mBookName).sheets(ShtName)
            ' -4159 is xlToLeft, so moving left from Z1 finds the last filled heading column. For
            ' example, headings in A1:D1 give 4. The count is capped at 7 because only seven
            ' levels have controls.
            ROU = .Range("z1").End(-4159).Column
            If ROU >= 7 Then ROU = 7
            ' Button2 reads this Tag back to know how many cells to write.
            Me.Tag = ROU
            ' The array is 1-based, and only row 1, the headings, is used below.
            mt = .Range("a1").Resize(2, ROU).value
        End With
        ' Controls are matched by name: removing "_Com" turns Text3_Com into Text3. Every name
        ' starting with T is cleared and handled by its last digit. Only names of the form T plus
        ' one digit receive heading text.
        For Each v In GroupBox1.Controls
            tx = Replace(v.name, "_Com", "")
            If tx Like "T*" Then
                ' The last character gives the level. For example, Text5 gives 5 and stays visible
                ' only when the sheet has five or more headings.
                i = Val(Strings.Right(tx, 1))
                v.text = ""
                If i <= ROU Then
                    v.visible = True
                    If tx Like "T[1-7]" Then v.text = mt(1, i)
                Else
                    v.visible = False
                End If
            End If
        Next
        Call 加载一级内容(ShtName)
    End Sub

    ''' <summary>
    ''' Collects the distinct column A values from row 2 down into a Dictionary, which keeps
    ''' first-seen order, and clears every level's list. Setting Text1_Com's text raises
    ''' TextChanged, which loads level two. Any error silently ends the load.
    ''' </summary>
    Public Sub 加载一级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        ' UsedRange.Value is a 1-based 2D array, and UBound gives its row count. A one-cell used
        ' range yields no array, and the resulting error is absorbed by the handler.
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text1_Com.Items.Clear()
        Text2_Com.Items.Clear()
        Text3_Com.Items.Clear()
        Text4_Com.Items.Clear()
        Text5_Com.Items.Clear()
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        For i = 2 To ROU
            fun = mt(i, 1)
            ' Assigning to a key adds it once, so repeated values collapse to a single list item.
            d(fun) = 0
        Next

        If d.count > 0 Then
            Text1_Com.Items.AddRange(d.keys)
            Text1_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Keeps only rows whose column A equals Text1_Com's text and reads column B from them. It also
    ''' blanks the text of levels three to seven so no stale deeper choice remains.
    ''' </summary>
    Public Sub 加载二级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text2_Com.Items.Clear()
        Text3_Com.Items.Clear()
        Text4_Com.Items.Clear()
        Text5_Com.Items.Clear()
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        Text3_Com.Text = ""
        Text4_Com.Text = ""
        Text5_Com.Text = ""
        Text6_Com.Text = ""
        Text7_Com.Text = ""
        Dim txt1 = Text1_Com.text
        For i = 2 To ROU
            If mt(i, 1) = txt1 Then
                fun = mt(i, 2)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text2_Com.Items.AddRange(d.keys)
            Text2_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Matches columns A and B against the first two boxes. For example, with rows (A,X,1),
    ''' (A,X,2), (A,Y,3) and choices A and X, level three lists 1 and 2.
    ''' </summary>
    Public Sub 加载三级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text3_Com.Items.Clear()
        Text4_Com.Items.Clear()
        Text5_Com.Items.Clear()
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        Text4_Com.Text = ""
        Text5_Com.Text = ""
        Text6_Com.Text = ""
        Text7_Com.Text = ""
        Dim txt1 = Text1_Com.text
        Dim txt2 = Text2_Com.text
        For i = 2 To ROU
            ' VB's And evaluates both comparisons; a row is kept only when both match.
            If mt(i, 1) = txt1 And mt(i, 2) = txt2 Then
                fun = mt(i, 3)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text3_Com.Items.AddRange(d.keys)
            Text3_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Same pattern: level four needs the first three columns to match and reads column D.
    ''' </summary>
    Public Sub 加载四级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text4_Com.Items.Clear()
        Text5_Com.Items.Clear()
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        Text5_Com.Text = ""
        Text6_Com.Text = ""
        Text7_Com.Text = ""
        Dim txt1 = Text1_Com.text
        Dim txt2 = Text2_Com.text
        Dim txt3 = Text3_Com.text
        For i = 2 To ROU
            If mt(i, 1) = txt1 And mt(i, 2) = txt2 And mt(i, 3) = txt3 Then
                fun = mt(i, 4)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text4_Com.Items.AddRange(d.keys)
            Text4_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Level five matches four columns and reads column E.
    ''' </summary>
    Public Sub 加载五级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text5_Com.Items.Clear()
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        Text6_Com.Text = ""
        Text7_Com.Text = ""
        Dim txt1 = Text1_Com.text
        Dim txt2 = Text2_Com.text
        Dim txt3 = Text3_Com.text
        Dim txt4 = Text4_Com.text
        For i = 2 To ROU
            If mt(i, 1) = txt1 And mt(i, 2) = txt2 And mt(i, 3) = txt3 And mt(i, 4) = txt4 Then
                fun = mt(i, 5)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text5_Com.Items.AddRange(d.keys)
            Text5_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Level six matches five columns and reads column F.
    ''' </summary>
    Public Sub 加载六级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text6_Com.Items.Clear()
        Text7_Com.Items.Clear()
        Text7_Com.Text = ""
        Dim txt1 = Text1_Com.text
        Dim txt2 = Text2_Com.text
        Dim txt3 = Text3_Com.text
        Dim txt4 = Text4_Com.text
        Dim txt5 = Text5_Com.text
        For i = 2 To ROU
            If mt(i, 1) = txt1 And mt(i, 2) = txt2 And mt(i, 3) = txt3 And mt(i, 4) = txt4 And mt(i, 5) = txt5 Then
                fun = mt(i, 6)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text6_Com.Items.AddRange(d.keys)
            Text6_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Level seven is the last, so it blanks no deeper text; it matches six columns and reads
    ''' column G.
    ''' </summary>
    Public Sub 加载七级内容(ShtName As String)
        On Error GoTo Errhand
        Dim ROU&
        Dim i%, mt, d, fun
        mt = xlApp.Workbooks(mBookName).sheets(ShtName).usedrange.value
        ROU = UBound(mt)
        d = CreateObject("scripting.dictionary")
        Text7_Com.Items.Clear()
        Dim txt1 = Text1_Com.text
        Dim txt2 = Text2_Com.text
        Dim txt3 = Text3_Com.text
        Dim txt4 = Text4_Com.text
        Dim txt5 = Text5_Com.text
        Dim txt6 = Text6_Com.text
        For i = 2 To ROU
            If mt(i, 1) = txt1 And mt(i, 2) = txt2 And mt(i, 3) = txt3 And mt(i, 4) = txt4 And mt(i, 5) = txt5 And mt(i, 6) = txt6 Then
                fun = mt(i, 7)
                d(fun) = 0
            End If
        Next

        If d.count > 0 Then
            Text7_Com.Items.AddRange(d.keys)
            Text7_Com.Text = d.keys(0)
        End If
Errhand:
    End Sub

    ''' <summary>
    ''' Left empty because level one reacts through TextChanged, so typing a value as well as
    ''' picking one reloads level two.
    ''' </summary>
    Private Sub Text1_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text1_Com.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' An empty text, as after a list is cleared, does not trigger a reload.
    ''' </summary>
    Private Sub Text1_Com_TextChanged(sender As Object, e As EventArgs) Handles Text1_Com.TextChanged
        If Text1_Com.Text <> "" Then
            Call 加载二级内容(mSheetName)
        End If
    End Sub

    Private Sub Text2_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text2_Com.SelectedIndexChanged
        ' The Visible test stops the cascade beyond the sheet's heading count.
        If Text2_Com.Text <> "" And Text3_Com.Visible Then
            Call 加载三级内容(mSheetName)
        End If
    End Sub

    Private Sub Text3_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text3_Com.SelectedIndexChanged
        If Text3_Com.Text <> "" And Text4_Com.Visible Then
            Call 加载四级内容(mSheetName)
        End If
    End Sub

    Private Sub Text4_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text4_Com.SelectedIndexChanged
        If Text4_Com.Text <> "" And Text5_Com.Visible Then
            Call 加载五级内容(mSheetName)
        End If
    End Sub

    Private Sub Text5_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text5_Com.SelectedIndexChanged
        If Text5_Com.Text <> "" And Text6_Com.Visible Then
            Call 加载六级内容(mSheetName)
        End If
    End Sub

    Private Sub Text6_Com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Text6_Com.SelectedIndexChanged
        If Text6_Com.Text <> "" And Text7_Com.Visible Then
            Call 加载七级内容(mSheetName)
        End If
    End Sub

    ''' <summary>
    ''' Shows the hidden template workbook for editing and closes the form. Because the window is
    ''' now visible, the Disposed handler leaves the workbook open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo Errhand
        If mBookName <> "" Then
            xlApp.Workbooks(mBookName).Windows(1).Visible = True

        End If
        MsgBox("新增模板很简单，在打开的表格中【新建或修改表格并保存关闭】，然后重新打开【快速录入多级内容】工具即可" & vbLf)
        Me.Dispose()
Errhand:
    End Sub

    ''' <summary>
    ''' Writes one row of chosen values, one cell per level, starting at Excel's active cell.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error GoTo Errhand

        Dim v As Object
        Dim mt(0, 0)
        Dim ROU%
        Dim txt As String
        Dim i%
        ROU = Val(Me.Tag)

        ' ReDim gives one row of ROU+1 zero-based columns, and level i goes to column i-1. For
        ' example, with ROU 3, columns 0 to 2 are filled and Resize(,3) writes only those three.
        ReDim mt(0, ROU)
        For Each v In GroupBox1.Controls
            txt = Replace(v.name, "_Com", "")
            If txt Like "Text*" Then
                i = Val(Strings.Right(txt, 1))
                If i <= ROU Then
                    mt(0, i - 1) = v.text
                End If
            End If
        Next
        ' This must run before the write, since it captures the cells the write replaces.
        Call SaveToXmlRng(xlApp.ActiveCell.Resize(, ROU)) '恢复以前的内容
        xlApp.ActiveCell.Resize(, ROU).value = mt
        ' Moves down one row so the next entry goes below this one.
        If Next_Chk.Checked Then xlApp.ActiveCell.Offset(1).Select()
        Call SetOnUndo() '撤销选项
        Exit Sub
' Any failure in the write is shown to the user instead of being ignored.
Errhand:
        MsgBox(Err.Description)
    End Sub


End Class
