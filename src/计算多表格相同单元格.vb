' Combines the cells at the same addresses across several ticked worksheets of the running Excel
' application into one new sheet. On load the form fills the address box from the selection or the
' used range, lists the workbook's sheet names and restores the last calculation mode. The radio
' buttons write the chosen mode into the form's Tag, which 开始计算 reads. 开始计算 visits each cell of
' the range, reads that address on every ticked sheet, and writes either joined text or an
' aggregate to the new sheet. It then adds a title row and saves the mode and join symbol as
' settings.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Math

Public Class 计算多表格相同单元格
    Dim new_Share As New M_Share
    Dim mToolName As String


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CrFor As String
        Dim Ln_Name As String

        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        mToolName = Me.Name

        ' With more than one cell selected the selection is used; otherwise the address comes from
        ' the used range that new_Share returns.
        If xlApp.Selection.count > 1 Then
            Range_Text.Text = xlApp.Selection.address
        Else
            Range_Text.Text = new_Share.GetUsedToRng.address
        End If
        ' The box is kept disabled so the address only changes through GetRange_Btn.
        Range_Text.Enabled = False

        Ln_Name = new_Share.GetSheetsNameToStr
        ' Sheet names arrive as one line-feed-separated string and become one checklist entry
        ' each.
        L1.Items.AddRange(Strings.Split(Ln_Name, vbLf))

        CrFor = mGetSetting(mToolName & "_计算方式", "求和")
        ' When this changes the box's state, CheckedChanged runs 全选 and ticks every sheet just
        ' listed.
        CheckBox1.Checked = True

        Select Case CrFor
            Case "求和"
                Sum_Rad.Checked = True
            Case "计数"
                CountA_Rad.Checked = True
            Case "平均值"
                Average_Rad.Checked = True
            Case "最大值"
                Max_Rad.Checked = True
            Case "最小值"
                Min_Rad.Checked = True
            Case "内容合并"
                Merge_Rad.Checked = True
        End Select

        ' Tag is set directly as well, so a stored mode that matches no radio button still reaches
        ' 开始计算.
        Me.Tag = CrFor

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始计算()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub GetRange_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetRange_Btn.Click
        Dim R_Dress As String
        ' The form stops being topmost so the Excel range picker can be used, and is raised again
        ' afterwards.
        TopMost = False
        R_Dress = new_Share.GetRangeDress("请选择计算的单元格区域", Me.Name)

        ' An empty result keeps the previous address.
        If R_Dress <> "" Then
            Range_Text.Enabled = True
            Range_Text.Text = R_Dress
            Range_Text.Enabled = False
        End If
        TopMost = True
    End Sub
    Private Sub Range_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Range_Text.TextChanged

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        全选()
    End Sub
    ''' <summary>
    ''' Sets every sheet's tick to match CheckBox1.
    ''' </summary>
    Sub 全选()
        Dim iCou As Integer
        With L1
            For iCou = 0 To .Items.Count - 1
                .SetItemChecked(iCou, CheckBox1.Checked)
            Next
        End With
    End Sub

    Private Sub Sum_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sum_Rad.CheckedChanged
        Me.Tag = "求和"
    End Sub

    Private Sub CountA_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountA_Rad.CheckedChanged
        Me.Tag = "计数"
    End Sub

    Private Sub Average_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Average_Rad.CheckedChanged
        Me.Tag = "平均值"
    End Sub

    Private Sub Min_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Min_Rad.CheckedChanged
        Me.Tag = "最小值"
    End Sub

    Private Sub Max_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Max_Rad.CheckedChanged
        Me.Tag = "最大值"
    End Sub

    Private Sub Merge_Rad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Merge_Rad.CheckedChanged
        Me.Tag = "内容合并"
    End Sub

    Sub 开始计算()
        On Error GoTo ErrFors
        Dim dblVal() As Object
        Dim CrFor As String
        Dim strHb As String, strDress As String
        Dim i As Long
        Dim mRstSheet As Object

        ReDim dblVal(0)

        ' At least two ticked sheets are required before anything is created.
        If L1.CheckedItems.Count < 2 Then
            Msgboxa("参与计算的表格必须大于等于2", 1)
            Exit Sub
        End If

        CrFor = Me.Tag
        Dim R1 As Object = xlApp.Range(Range_Text.Text)
        ' The result sheet is placed after the last sheet and named from the mode and the time,
        ' e.g. "求和(14.05.09)".
        mRstSheet = xlApp.Sheets.Add(, xlApp.Sheets(xlApp.Sheets.Count))
        mRstSheet.Name = CrFor & Format(Now, "(hh.mm.ss)")
        Dim rd1 As Double
        Dim StrValss, strBooks As String
        Dim SumValss As String
        Dim aCel As Object
        If CrFor = "内容合并" Then
            TopMost = False
            ' Appending "" makes the reply a string; an empty reply joins the pieces with no
            ' separator.
            strHb = InputBox("请输入每个表格中单元格与单元格内容之间的连接符号，如输入#号就会变成 ：A#B （A表示表格1中的单元格，B表示表格2中的单元格），不需要连接符不需输入任何字符直接点确定即可", "输入内容合并的连接符", mGetSetting(mToolName & "_合并连接符", "、")) & ""
            TopMost = True

            For Each aCel In R1
                StrValss = ""
                strDress = aCel.address
                With L1
                    For i = 0 To .CheckedItems.Count - 1
                        ' The checklist text is used directly as the sheet name.
                        strBooks = .CheckedItems.Item(i).ToString
                        SumValss = xlApp.Sheets.Item(strBooks).range(strDress).value
                        ' Empty cells are skipped, so with "、" and the values A, blank, C the
                        ' result is "A、C".
                        If Len(SumValss) > 0 Then
                            If StrValss = "" Then
                                StrValss = SumValss
                            Else
                                StrValss = StrValss & strHb & SumValss
                            End If
                        End If
                    Next
                End With
                ' Where every sheet is empty at this address, the result cell stays blank.
                If StrValss <> "" Then mRstSheet.range(strDress).value = StrValss
            Next
            mSaveSetting(mToolName & "_合并连接符", strHb)
        Else
            Dim Tvalss As String
            Dim Bls As Boolean
            Dim nVals As Integer
            For Each aCel In R1
                strDress = aCel.address
                Bls = False
                Tvalss = ""
                nVals = 0
                ' One slot per ticked sheet, sized again for every cell of the range.
                ReDim dblVal(L1.CheckedItems.Count - 1)
                With L1
                    For i = 0 To .CheckedItems.Count - 1
                        strBooks = .CheckedItems.Item(i).ToString
                        StrValss = xlApp.Sheets.Item(strBooks).range(strDress).value
                        ' Any non-blank, non-numeric value marks the cell as text, and the last
                        ' such text found is written instead of an aggregate.
                        If Not IsNumeric(StrValss) And Len(StrValss) > 0 Then
                            Bls = True
                            Tvalss = StrValss
                        End If
                        ' Blanks are left out, so they take no part in the calculation or count.
                        If Len(StrValss) > 0 Then
                            ' Val turns the cell text into a Double for the worksheet functions.
                            rd1 = Val(StrValss)
                            dblVal(nVals) = rd1
                            nVals = nVals + 1
                        End If
                    Next
                End With
                If Bls Then
                    mRstSheet.range(strDress).value = Tvalss
                Else
                    ' When every value is blank, a single zero keeps the array non-empty, so Sum,
                    ' Max, Min and Average give 0 and the count is 0. Otherwise the array is
                    ' trimmed to the filled slots: 3, blank, 5 gives {3,5}, a sum of 8 and an
                    ' average of 4.
                    If nVals = 0 Then dblVal(0) = 0
                    ReDim Preserve dblVal(Max(nVals, 1) - 1)
                    Select Case CrFor
                        Case "求和"
                            mRstSheet.range(strDress).value = xlApp.WorksheetFunction.Sum(dblVal)
                        Case "计数"
                            mRstSheet.range(strDress).value = nVals
                        Case "最大值"
                            mRstSheet.range(strDress).value = xlApp.WorksheetFunction.Max(dblVal)
                        Case "最小值"
                            mRstSheet.range(strDress).value = xlApp.WorksheetFunction.Min(dblVal)
                        Case "平均值"
                            mRstSheet.range(strDress).value = xlApp.WorksheetFunction.Average(dblVal)
                    End Select

                End If
            Next
        End If
        ' Inserting a row shifts every result down one row, which frees row 1 for the title.
        mRstSheet.Rows("1:1").Insert(Shift:=Microsoft.Office.Interop.Excel.XlInsertShiftDirection.xlShiftDown)
        With mRstSheet.range("A1:E1")
            .Merge
            ' The title records the mode and the address of the range that was calculated.
            .value = "<计算方式：>" & CrFor & " <计算区域：>" & R1.address
            With .Font
                .Bold = True
            End With
            With .Interior
                .ColorIndex = 15
            End With
        End With
        ' The mode is stored only after a successful run, and becomes the default on the next
        ' load.
        mSaveSetting(mToolName & "_计算方式", CrFor)
        Msgboxa("计算完成", 1)
        ' The form is disposed once the results are written.
        Call Dispose()
        Exit Sub
' Any error shows its description, and the result sheet is kept if it was already added.
ErrFors:
        MsgBox(Err.Description)
    End Sub
End Class
