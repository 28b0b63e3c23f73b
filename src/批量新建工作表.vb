' Dialog that builds a list of worksheet names in L1 and then creates those sheets in Excel
' through xlApp. The list is filled in one of three ways. 生成序列 expands the template's &#
' placeholder into a numbered series whenever the template or a numeric box changes. A
' double-clicked preset replaces the list through TmpArr and 生成列表. Button2 uses the texts of a
' picked cell range. Button1 cleans and deduplicates the list, adds and names the sheets, saves
' the options under keys prefixed with the form name, and closes the form.
Imports System.Reflection.Missing
Imports System.Reflection.Assembly
Imports System.Math
Imports Excel工具.M_Main
Imports Excel工具.M_Share
Public Class 批量新建工作表
    ''' <summary>
    ''' Last preset array chosen in SySTmp_List, which 生成列表 copies into L1; double-clicking an item
    ''' not matched below leaves the previous array in place.
    ''' </summary>
    Dim TmpArr As Object
    Private new_Share As New M_Share
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xName As String
        With Me
            xName = .Name
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        With SySTmp_List
            .Items.AddRange(New Object() {"&M(英文月份)", "&m(英文缩写月份)", "&d(日期)", "&A(大写字母)", "&a(小写字母)", "&W(英文星期)",
                                          "&w(英文缩写星期)", "&星期(中文星期)", "&N(中文数字)"})
        End With
        ' Options are stored under the form name plus a suffix, with the second argument as
        ' default; setting each box raises its ValueChanged, which reruns 生成序列.
        NumStart_Nud.Value = mGetSetting(xName & "_起始值", 1)
        NumStep_Nud.Value = mGetSetting(xName & "_步长", 1)
        NumDig_Nud.Value = mGetSetting(xName & "_位数", 1)
        ShtCount_Nud.Value = mGetSetting(xName & "_数量", 10)
        BookAdd_chk.Checked = mGetSetting(xName & "_新建工作薄", True)
        With Template_com
            .Items.AddRange(New Object() {"&#"})
            ' Assigning the text raises TextChanged, so L1 is built from the restored template and
            ' numbers.
            .Text = mGetSetting(Me.Name & "_模版", "文本&#")
        End With
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo L0
        Dim vAllshts, vNewshts, vSht, DicIndx As Object
        Dim xName, ShtName As String
        Dim i, l, s, Cou As Integer

        ' vAllshts holds names to skip; vNewshts gathers unique target names in insertion order,
        ' since assigning to an existing key adds nothing.
        vAllshts = CreateObject("scripting.dictionary", "")
        vNewshts = CreateObject("scripting.dictionary", "")
        xName = Me.Name
        With L1
            ' Existing names matter only when sheets go into the active workbook; for a new
            ' workbook the skip set stays empty.
            If Not BookAdd_chk.Checked Then
                For Each vSht In xlApp.Sheets
                    vAllshts(vSht.Name) = 0
                Next
            End If
            For l = 0 To .Items.Count - 1
                ShtName = .Items(l).ToString
                ' Removes matches of the shown pattern and keeps at most 30 characters; items that
                ' become equal after this collapse into one sheet.
                ShtName = Strings.Left(Reg.RegexReplace(ShtName, "[[?\\*/\|\<\>:\""]]", ""), 30)
                If vAllshts.exists(ShtName) = False Then
                    vNewshts(ShtName) = 0
                End If
            Next
            Cou = vNewshts.count

            ' If the list is empty or holds only existing names, nothing is created, but the
            ' settings are still saved and the form closes.
            If Cou > 0 Then
                If BookAdd_chk.Checked Then
                    xlApp.Workbooks.Add()
                    s = 0
                Else
                    ' s is the number of sheets before the first one to rename. It is 0 for a new
                    ' workbook, so renaming starts at that workbook's first sheet. Otherwise it
                    ' follows the existing sheets: with 3 sheets and 2 names, sheets 4 and 5 are
                    ' renamed.
                    s = xlApp.Sheets.Count
                End If
                new_Share.AddNewBook(Cou)
                DicIndx = vNewshts.keys
                For i = 0 To Cou - 1
                    ' Expects sheets s+1 through s+Cou to exist after AddNewBook; any failure
                    ' jumps to L0, which skips the settings save and keeps the form open.
                    xlApp.Sheets(i + 1 + s).name = DicIndx(i)
                Next
            End If
        End With

        mSaveSetting(xName & "_新建工作薄", BookAdd_chk.Checked)
        ' The workbook choice is always saved, but the template and numeric options only when the
        ' template is non-empty.
        If Not Template_com.Text = "" Then
            mSaveSetting(xName & "_模版", Template_com.Text)
            mSaveSetting(xName & "_起始值", NumStart_Nud.Value)
            mSaveSetting(xName & "_步长", NumStep_Nud.Value)
            mSaveSetting(xName & "_位数", NumDig_Nud.Value)
            mSaveSetting(xName & "_数量", ShtCount_Nud.Value)
        End If
        Me.Dispose()
        Exit Sub
L0:
        ' Shows the error text; the form stays open so the list can be edited and retried.
        Msgboxa(Err.Description, 1)
    End Sub
    Private Sub Template_com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Template_com.SelectedIndexChanged
        生成序列()
    End Sub
    Sub 生成列表()
        With L1
            .Items.Clear()
            .Items.AddRange(TmpArr)
        End With
    End Sub

    Private Sub ShtCount_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SySTmp_List_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SySTmp_List.DoubleClick
        Dim Itm As String
        If SySTmp_List.SelectedItem Is Nothing Then Exit Sub
        Itm = SySTmp_List.SelectedItem.ToString
        Select Case Itm
            Case Is = "&M(英文月份)"
                TmpArr = New String() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
            Case Is = "&m(英文缩写月份)"
                TmpArr = New String() {"Jan.", "Feb.", "Mar.", "Apr.", "May.", "Jun.", "Jul.", "Aug.", "Sept.", "Oct.", "Nov.", "Dec."}
            Case Is = "&d(日期)"
                TmpArr = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16",
                                       "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
            Case Is = "&A(大写字母)"
                TmpArr = New String() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
            Case Is = "&a(小写字母)"
                TmpArr = New String() {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
            Case Is = "&W(英文星期)"
                ' The weekday arrays start at Friday, and the list order follows the array order.
                TmpArr = New String() {"Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday"}
            Case Is = "&w(英文缩写星期)"
                TmpArr = New String() {"Fri", "Sat", "Sun", "Mon", "Tue", "Wed", "Thu"}
            Case Is = "&星期(中文星期)"
                TmpArr = New String() {"星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日"}
            Case Is = "&N(中文数字)"
                TmpArr = New String() {"一", "二", "三", "四", "五", "六", "七", "八", "九", "十", "十一", "十二", "十三", "十四", "十五", "十六", "十七", "十八", "十九", "二十"}

            Case Else
        End Select
        生成列表()
    End Sub
    ''' <summary>
    ''' Builds Cou names by replacing every &amp;# in the template with a counter that starts at
    ''' StartValue, grows by StepValue and is formatted to NumDig digits. Example: template
    ''' 文本&amp;#, start 1, step 2, digits 3 and count 3 give 文本001, 文本003 and 文本005. An empty
    ''' template leaves L1 unchanged.
    ''' </summary>
    Sub 生成序列()
        Dim txtArr() As Object = Nothing
        Dim TmpTxt, SerTxt, X As String
        Dim i, j As Integer
        Dim Cou, StartValue, StepValue, NumDig As Integer
        ReDim txtArr(0)

        TmpTxt = Template_com.Text

        If TmpTxt = "" Then
            Exit Sub
        End If
        Cou = ShtCount_Nud.Value
        StartValue = NumStart_Nud.Value
        StepValue = NumStep_Nud.Value
        NumDig = NumDig_Nud.Value
        ' NumDig zeros used as the Format pattern, so 7 with three digits becomes 007; a wider
        ' number such as 1234 is not cut.
        SerTxt = Replace(Space(NumDig), " ", "0")
        i = StartValue
        ReDim txtArr(Cou - 1)
        For j = 0 To Cou - 1
            X = TmpTxt
            X = Replace(X, "&#", Format(i, SerTxt))
            txtArr(j) = X
            i = i + StepValue
        Next
        With L1
            .Items.Clear()
            .Items.AddRange(txtArr)
        End With

    End Sub

    ''' <summary>
    ''' Each numeric box and the template rerun 生成序列, which overwrites any preset or range-derived
    ''' list in L1.
    ''' </summary>
    Private Sub NumStart_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumStart_Nud.ValueChanged
        生成序列()
    End Sub

    Private Sub NumStep_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumStep_Nud.ValueChanged
        生成序列()
    End Sub

    Private Sub NumDig_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumDig_Nud.ValueChanged
        生成序列()
    End Sub

    Private Sub ShtCount_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShtCount_Nud.ValueChanged
        生成序列()
    End Sub

    Private Sub Template_com_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Template_com.TextChanged
        生成序列()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookAdd_chk.CheckedChanged

    End Sub

    ''' <summary>
    ''' Type 8 makes Excel's InputBox return a range; Cancel returns a value that is not a
    ''' reference, which ends the handler.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rCol, vTmpdic, vInputValue As Object
        Dim sTmp As String
        vTmpdic = CreateObject("scripting.dictionary", "")
        vInputValue = xlApp.InputBox("请选择做为表格名称的单元格", Me.Name, , , , , , 8)
        If Not IsReference(vInputValue) Then Exit Sub
        If vInputValue.areas.count > 1 Then
            Msgboxa("不能选择多重区域", 1)
            Exit Sub
        End If
        ' More than 255 cells is refused. Otherwise each non-empty displayed text becomes one
        ' name, in range order, and the names replace the contents of L1.
        If vInputValue.count > 255 Then
            Msgboxa("选定范围单元格数量超出了工作表的数量", 1)
            Exit Sub
        End If
        For Each rCol In vInputValue
            sTmp = rCol.text
            If Not sTmp = "" Then vTmpdic(sTmp) = 0
        Next
        With L1
            .Items.Clear()
            .Items.AddRange(vTmpdic.keys)
        End With

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the help entry keyed by this form's name.
        ViewToolHelp(Me.Name)
    End Sub
End Class
