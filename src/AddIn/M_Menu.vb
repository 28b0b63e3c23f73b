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
    Private mHighlightBars As List(Of 高亮)

    ''' <summary>While HighlightIsShow is on, four thin 高亮 bars in the colour of 参数设置_防止看错行颜色 mark the edges of the
    ''' active cell's row and column, and follow the selection; else they are closed.</summary>
    Public Sub 显示高亮()
        If mHighlightBars IsNot Nothing Then
            For Each mBar As 高亮 In mHighlightBars
                mBar.Dispose()
            Next
            mHighlightBars = Nothing
            RemoveHandler xlApp.SheetSelectionChange, AddressOf 移动高亮
        End If
        If Not HighlightIsShow Then Exit Sub
        mHighlightBars = New List(Of 高亮)
        Dim mTop As New formTop(xlApp.Hwnd)
        For i As Integer = 1 To 4
            Dim mBar As New 高亮 With {.BackColor = mHighlightColor, .FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False}
            mTop.Show(mBar)
            mHighlightBars.Add(mBar)
        Next
        AddHandler xlApp.SheetSelectionChange, AddressOf 移动高亮
        移动高亮(Nothing, Nothing)
    End Sub

    Private Sub 移动高亮(ByVal Sh As Object, ByVal Target As Object)
        Dim mCell As Object = xlApp.ActiveCell
        Dim mWindow As Object = xlApp.ActiveWindow
        Dim x1 As Integer = mWindow.PointsToScreenPixelsX(mCell.Left), x2 As Integer = mWindow.PointsToScreenPixelsX(mCell.Left + mCell.Width)
        Dim y1 As Integer = mWindow.PointsToScreenPixelsY(mCell.Top), y2 As Integer = mWindow.PointsToScreenPixelsY(mCell.Top + mCell.Height)
        Dim x0 As Integer = mWindow.PointsToScreenPixelsX(0), y0 As Integer = mWindow.PointsToScreenPixelsY(0)
        Dim mBounds() As System.Drawing.Rectangle = {New System.Drawing.Rectangle(x0, y1 - 1, 3000, 3), New System.Drawing.Rectangle(x0, y2 - 2, 3000, 3),
                                                     New System.Drawing.Rectangle(x1 - 1, y0, 3, 3000), New System.Drawing.Rectangle(x2 - 2, y0, 3, 3000)}
        For i As Integer = 0 To 3
            mHighlightBars(i).Bounds = mBounds(i)
        Next
    End Sub
End Module
