Public Class 选取间隔行或列
    ''' <summary>
    ''' Shared helper instance; only its GetMaxR and GetMaxC are used here, to size the end row and
    ''' end column when the form loads.
    ''' </summary>
    Dim new_Share As New M_Share
    ''' <summary>
    ''' Sets the form up as a fixed-size, centered dialog and fills its controls from the active
    ''' workbook: both start values are 1, the end values come from GetMaxR and GetMaxC, and the
    ''' range box defaults to the active sheet's used range address.
    ''' </summary>
    Private Sub 选取间隔行或列_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        Dim iRow, iMaxRow As Long
        Dim iColm, iMaxColm As Integer
        iRow = xlApp.Selection.cells(1).row
        StartRow_Nud.Value = 1
        iMaxRow = new_Share.GetMaxR(Nothing)
        ' Raises the spinner's Maximum before assigning Value, because a NumericUpDown throws when
        ' Value exceeds Maximum.
        If iMaxRow > EndRow_Nud.Maximum Then EndRow_Nud.Maximum = iMaxRow
        EndRow_Nud.Value = iMaxRow
        iColm = xlApp.Selection.cells(1).column
        StartColumn_Nud.Value = 1
        iMaxColm = new_Share.GetMaxC(Nothing)
        EndColumn_Nud.Value = iMaxColm
        RngDress_Text.Text = xlApp.ActiveSheet.usedrange.address
        ' Both checkboxes restore their stored state, defaulting to unchecked; their
        ' CheckedChanged handlers write any change back.
        Close_Chk.Checked = mGetSetting(Me.Name & "_选取后关闭", False)
        Rng_Chk.Checked = mGetSetting(Me.Name & "_指定选取范围", False)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' Unites every n-th worksheet row into one multi-area range, where n is the gap spinner plus
    ''' one. It then selects that range, clipped to the typed address when the restriction box is
    ''' checked.
    ''' </summary>
    Private Sub RowSelect_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowSelect_Btn.Click
        Dim myrng, myIntersect As Object, r As Int64
        On Error GoTo err
        Dim rstart, rend As Int64
        rstart = StartRow_Nud.Value
        rend = EndRow_Nud.Value
        ' Example: start 1, end 10 and gap 2 give a step of 3, so rows 1, 4, 7 and 10 are united.
        Dim rspeed As Int64 = SpeedRow_Nud.Value + 1
        ' Equal start and end values are rejected as well as reversed ones.
        If rend <= rstart Then
            Msgboxa("结束行不能小于起始行", 1)
            Exit Sub
        End If
        With xlApp
            For r = rstart To rend Step rspeed
                ' The first row seeds the accumulator because Union needs two existing ranges to
                ' combine.
                If myrng Is Nothing Then
                    myrng = .rows(r)
                Else
                    myrng = xlApp.Union(myrng, .rows(r))
                End If
            Next
        End With
        If Rng_Chk.Checked Then
            ' With the restriction box checked but no address typed, nothing is selected and no
            ' message is shown.
            If RngDress_Text.Text <> "" Then
                ' Intersect returns Nothing when the chosen rows miss the given range; that case
                ' is reported instead of selected.
                myIntersect = xlApp.Intersect(myrng, xlApp.Range(RngDress_Text.Text))
                If myIntersect Is Nothing Then
                    Msgboxa("指定了范围中无法选取", 1)
                Else
                    myIntersect.select()
                End If
            End If
        Else
            If Not (myrng Is Nothing) Then
                myrng.select()
            End If
        End If
        ' Disposing the form closes it after the selection when the close option is on.
        If Close_Chk.Checked Then Me.Dispose()
        Return
' Any COM error, such as an invalid address in the range box, ends up here and is shown in a
' message box.
err:    Msgboxa(Err.Description, 1)
    End Sub

    ''' <summary>
    ''' Column counterpart of the row handler, with the same step, union, clipping and close logic
    ''' applied to whole columns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myrng, myIntersect As Object, c As Int64
        On Error GoTo err
        Dim cstart, cend As Int64
        cstart = StartColumn_Nud.Value
        cend = EndColumn_Nud.Value
        ' Example: start 2, end 8 and gap 1 give a step of 2, so columns 2, 4, 6 and 8 are united.
        Dim cspeed As Int64 = SpeedColumn_Nud.Value + 1
        If cend <= cstart Then
            Msgboxa("结束列不能小于起始列", 1)
            Exit Sub
        End If
        With xlApp
            For c = cstart To cend Step cspeed
                If myrng Is Nothing Then
                    myrng = .Columns(c)
                Else
                    myrng = xlApp.Union(myrng, .Columns(c))
                End If
            Next
        End With
        If Rng_Chk.Checked Then
            If RngDress_Text.Text <> "" Then
                myIntersect = xlApp.Intersect(myrng, xlApp.Range(RngDress_Text.Text))
                If myIntersect Is Nothing Then
                    Msgboxa("指定了范围中无法选取", 1)
                Else
                    myIntersect.select()
                End If
            End If
        Else
            If Not (myrng Is Nothing) Then
                myrng.select()
            End If
        End If
        If Close_Chk.Checked Then Me.Dispose()
        Return
err:    Msgboxa(Err.Description, 1)
    End Sub

    Private Sub Close_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Chk.CheckedChanged
        ' The setting key includes the form name, so the choice is restored the next time this
        ' form opens.
        mSaveSetting(Me.Name & "_选取后关闭", Close_Chk.Checked)
    End Sub

    Private Sub Rng_Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rng_Chk.CheckedChanged
        mSaveSetting(Me.Name & "_指定选取范围", Rng_Chk.Checked)
    End Sub

    ''' <summary>
    ''' Double-clicking toggles the start row between the first row of the current Excel selection
    ''' and 1; Tag records which of the two is currently shown.
    ''' </summary>
    Private Sub StartRow_Nud_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRow_Nud.DoubleClick
        If StartRow_Nud.Tag = "" Then
            StartRow_Nud.Tag = "1"
            StartRow_Nud.Value = xlApp.Selection.cells(1).row
        Else
            StartRow_Nud.Value = 1
            StartRow_Nud.Tag = ""
        End If
    End Sub

    Private Sub StartRow_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRow_Nud.ValueChanged

    End Sub

    ''' <summary>
    ''' Same toggle for the start column, using the first column of the current selection.
    ''' </summary>
    Private Sub StartColumn_Nud_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartColumn_Nud.DoubleClick
        If StartColumn_Nud.Tag = "" Then
            StartColumn_Nud.Tag = "1"
            StartColumn_Nud.Value = xlApp.Selection.cells(1).column
        Else
            StartColumn_Nud.Value = 1
            StartColumn_Nud.Tag = ""
        End If
    End Sub

    Private Sub StartColumn_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartColumn_Nud.ValueChanged

    End Sub
End Class
