Public Class 间隔标色
    Dim new_Share As New M_Share
    ''' <summary>
    ''' Holds the form's Name, used as the prefix of both saved color keys, so each color is stored
    ''' per tool.
    ''' </summary>
    Dim mToolName As String

    Private Sub 间隔标色_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen   '设置窗体起始位置
            .MaximizeBox = False   '禁止最大化
            .MinimizeBox = False   '禁止最小化
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle   '设置窗体不可以改变大小

            mToolName = .Name
        End With


        Dim mSetting As String
        ' A saved color is the ARGB integer text written by the color button handlers; an empty
        ' setting leaves the button's designer color.
        If M_Main.mGetSetting(mToolName & "_颜色1", "") <> "" Then
            mSetting = M_Main.mGetSetting(mToolName & "_颜色1", "")
            ColorBtn1_Btn.BackColor = System.Drawing.Color.FromArgb(mSetting)   '读取窗体
        End If
        If M_Main.mGetSetting(mToolName & "_颜色2", "") <> "" Then
            mSetting = M_Main.mGetSetting(mToolName & "_颜色2", "")
            ColorBtn2_Btn.BackColor = System.Drawing.Color.FromArgb(mSetting)   '读取窗体
        End If

        Dim mColumnTitle = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(mColumnTitle)
            ' Items are in sheet-column order, so sheet column n is item n-1; this preselects the
            ' active cell's column.
            .Text = mColumnTitle(xlApp.ActiveCell.Column - 1)   '自动取本列内容
        End With
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        M_Main.ViewToolHelp(Me.Name)   '显示帮助文档
    End Sub

    Private Sub ColorBtn1_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBtn1_Btn.Click
        ' Any result other than Cancel takes the picked color and saves it at once.
        If ColorDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then   '不是取消就选中颜色
            ColorBtn1_Btn.BackColor = ColorDialog1.Color
            M_Main.mSaveSetting(mToolName & "_颜色1", ColorBtn1_Btn.BackColor.ToArgb.ToString)
        End If
    End Sub

    Private Sub ColorBtn2_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBtn2_Btn.Click
        If ColorDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then   '不是取消就选中颜色
            ColorBtn2_Btn.BackColor = ColorDialog1.Color
            M_Main.mSaveSetting(mToolName & "_颜色2", ColorBtn2_Btn.BackColor.ToArgb.ToString)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim mMaxR = CLng(new_Share.GetMaxR(Nothing))
        Dim mMaxC = CLng(new_Share.GetMaxC(Nothing))

        Dim mCol = CInt(Column_Com.SelectedIndex + 1)   '注意下拉框是从0开始的

        ' The chosen column's values for rows 1 to mMaxR, read in one call and indexed (row, 1).
        Dim mValues = xlApp.Cells(1, mCol).resize(mMaxR).value
        Dim c1, c2
        Dim _r As Long
        ' Each row is compared with the row above, so row 1 itself is never colored.
        For _r = 2 To mMaxR   '从2开始
            ' A local declared in a loop keeps its value between iterations, so the flag flips
            ' only when a value changes. For example, header H and values A,A,B,B,A in rows 2-6
            ' give True,True,False,False,True.
            Dim iCurColor As Boolean
            If mValues(_r, 1) <> mValues(_r - 1, 1) Then
                iCurColor = Not iCurColor
            End If

            ' Rows are gathered into two unions so each group's color is set in one call.
            If iCurColor Then  '颜色1
                If c1 Is Nothing Then
                    ' Each band spans columns 1 to mMaxC of its row.
                    c1 = xlApp.Cells(_r, 1).resize(, mMaxC)
                Else
                    c1 = xlApp.Union(c1, xlApp.Cells(_r, 1).resize(, mMaxC))
                End If
            Else  '颜色2
                If c2 Is Nothing Then
                    c2 = xlApp.Cells(_r, 1).resize(, mMaxC)
                Else
                    c2 = xlApp.Union(c2, xlApp.Cells(_r, 1).resize(, mMaxC))
                End If
            End If
        Next

        If Not c1 Is Nothing Then   '颜色1不是空就处理
            ' True-flag rows take button 2's color and the rest take button 1's.
            c1.Interior.Color = ColorTranslator.ToOle(ColorBtn2_Btn.BackColor)   '对调了1和2
        End If
        If Not c2 Is Nothing Then   '颜色2不是空就处理
            c2.Interior.Color = ColorTranslator.ToOle(ColorBtn1_Btn.BackColor)   '对调了1和2
        End If
    End Sub
End Class
