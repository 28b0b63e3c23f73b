Module M_Menu
    ''' <summary>Filters the active cell's column of the data from A1 by the active cell's text (blanks when empty).</summary>
    Public Sub 智能筛选()
        Dim mCell As Object = xlApp.ActiveCell
        Dim mText As String = mCell.Text
        mNewShare.GetUsedToRng().AutoFilter(mCell.Column, IIf(mText = "", "=", mText))
    End Sub

    ''' <summary>A popup of the vbLf-separated captions; a line starting with ★ is a disabled heading, the others
    ''' run their caption (or mTag) through the add-in's FastMenu.</summary>
    Public Sub ShowMenu(ByVal MenuList As String, ByVal mTag As String)
        On Error Resume Next
        Dim mItem As String
        Dim bar As Object
        xlApp.CommandBars("TmpCommandBar").Delete()
        bar = xlApp.CommandBars.Add("TmpCommandBar", 5)
        For Each mItem In Split(MenuList, vbLf)
            With bar.Controls.Add(1)
                .Caption = mItem
                .Enabled = Not mItem Like "★*"
                .OnAction = "Excel工具.xla!'FastMenu'"
                .Tag = IIf(mTag <> "", mTag, mItem)
            End With
        Next
        bar.ShowPopup()
    End Sub
End Module
