''' <summary>
''' A form that draws a closed, scalloped cloud outline around the cells selected in the Excel
''' application held by xlApp. It can add a small text shape holding the edition number and group it
''' with the outline. Settings are keyed by the form's Name: Load reads them, the colour picker
''' saves the colour at once, a successful drawing saves the edition fields, and toggling
''' isClose_Chk saves that flag. Button1 starts the drawing.
''' </summary>
Public Class 快速插入云线图

    ''' <summary>
    ''' Prefix for every setting key. It is assigned in Load, so the handlers that read or write
    ''' settings rely on Load having run first.
    ''' </summary>
    Private mToolName As String

    Private Sub 快速插入云线图_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .TopMost = True
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With

        Dim mText As String

        ' The colour is stored as the string form of Color.ToArgb and turned back into a colour
        ' with Color.FromArgb.
        mText = mGetSetting(mToolName & "_云线颜色", "-65536")
        lineColor_Btn.BackColor = Color.FromArgb(CInt(mText))

        Edition_Text.Text = mGetSetting(mToolName & "_版次", "1")
        isEdition_Chk.Checked = mGetSetting(mToolName & "_是否显示版次", True)

        isClose_Chk.Checked = mGetSetting(mToolName & "_自动关闭窗体", False)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub lineColor_Btn_Click(sender As Object, e As EventArgs) Handles lineColor_Btn.Click

        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        lineColor_Btn.BackColor = ColorDialog1.Color

        ' Drawing reads the colour from this setting rather than from the button, so it must be
        ' saved here.
        mSaveSetting(mToolName & "_云线颜色", lineColor_Btn.BackColor.ToArgb.ToString)

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        m快速插入云线图()
    End Sub

    Sub m快速插入云线图()

        On Error GoTo L0

        Dim mRow As Integer

        Dim mText As String
        mText = mGetSetting(mToolName & "_云线颜色", "-65536")
        Dim mRGBColor As Color = Color.FromArgb(CInt(mText))

        Dim mEdition As String
        mEdition = Edition_Text.Text

        ' Anything other than a cell range, such as a selected shape, stops the drawing before any
        ' shape is created.
        If TypeName(xlApp.Selection) <> "Range" Then Msgboxa("请选择单元格后再运行", 1) : Exit Sub

        Dim mLength As Integer
        Dim mHight As Integer
        Dim mLeft As Integer
        Dim mTop As Integer

        ' These are the whole selection's size and its first cell's position, in points, truncated
        ' to Integer.
        With xlApp.Selection
            mLength = .Columns.Width
            mHight = .Rows.Height
            mLeft = .Cells(1).Left
            mTop = .Cells(1).Top
        End With

        '以上是取选择的单元格相关尺寸
        Dim i, j As Integer

        Const deviation As Double = 10.8

        Dim row1 As Integer
        Dim col1 As Integer

        ' Each bump covers 11 points, so a 100-point-wide selection gives Int(100 / 10.8) = 9
        ' bumps spanning 99 points. A 108-point width gives 10 bumps spanning 110 points, so the
        ' outline can run slightly past the cells.
        row1 = Int(mLength / deviation)
        col1 = Int(mHight / deviation)

        Dim start_col As Integer = mLeft
        Dim start_row As Integer = mTop

        xlApp.ScreenUpdating = False
        ' The freeform starts at the top-left corner of the selection.
        Dim myFreeform = xlApp.ActiveSheet.Shapes.BuildFreeform(0, start_col, start_row)

        '上横行
        Dim x_, y_ As Integer
        For i = 1 To row1
            x_ = start_col + ((i - 1) * 11)
            y_ = start_row

            ' Each pass adds nodes for one bump that rises 4 points above the top edge over 11
            ' points.
            myFreeform.AddNodes(0, 0, x_, y_, x_ + 1, y_ - 1, x_ + 2, y_ - 2)
            myFreeform.AddNodes(0, 0, x_ + 3, y_ - 3, x_ + 4, y_ - 4, x_ + 5, y_ - 4)
            myFreeform.AddNodes(0, 0, x_ + 6, y_ - 4, x_ + 7, y_ - 4, x_ + 8, y_ - 3)
            myFreeform.AddNodes(0, 0, x_ + 9, y_ - 2, x_ + 10, y_ - 1, x_ + 11, y_)
        Next

        '右竖行
        start_col = x_ + 11
        start_row = y_
        ' These bumps bulge 4 points to the right of the right edge.
        For i = 1 To col1
            x_ = start_col
            y_ = start_row + ((i - 1) * 11)
            myFreeform.AddNodes(0, 0, x_, y_, x_ + 1, y_ + 1, x_ + 2, y_ + 2)
            myFreeform.AddNodes(0, 0, x_ + 3, y_ + 3, x_ + 4, y_ + 4, x_ + 4, y_ + 5)
            myFreeform.AddNodes(0, 0, x_ + 4, y_ + 6, x_ + 4, y_ + 7, x_ + 3, y_ + 8)
            myFreeform.AddNodes(0, 0, x_ + 2, y_ + 9, x_ + 1, y_ + 10, x_, y_ + 11)
        Next

        '下横行
        start_col = x_
        start_row = y_ + 11
        ' The bottom runs from right to left and bulges downward.
        For i = 1 To row1
            x_ = start_col - ((i - 1) * 11)
            y_ = start_row
            myFreeform.AddNodes(0, 0, x_, y_, x_ - 1, y_ + 1, x_ - 2, y_ + 2)
            myFreeform.AddNodes(0, 0, x_ - 3, y_ + 3, x_ - 4, y_ + 4, x_ - 5, y_ + 4)
            myFreeform.AddNodes(0, 0, x_ - 6, y_ + 4, x_ - 7, y_ + 4, x_ - 8, y_ + 3)
            myFreeform.AddNodes(0, 0, x_ - 9, y_ + 2, x_ - 10, y_ + 1, x_ - 11, y_)
        Next

        '左竖行
        start_col = x_ - 11
        start_row = y_
        For i = 1 To col1
            x_ = start_col
            y_ = start_row - ((i - 1) * 11)
            myFreeform.AddNodes(0, 0, x_, y_, x_ - 1, y_ - 1, x_ - 2, y_ - 2)
            myFreeform.AddNodes(0, 0, x_ - 3, y_ - 3, x_ - 4, y_ - 4, x_ - 4, y_ - 5)
            myFreeform.AddNodes(0, 0, x_ - 4, y_ - 6, x_ - 4, y_ - 7, x_ - 3, y_ - 8)
            ' The last node lands exactly on mLeft, mTop to close the outline at its start, since
            ' col1 * 11 need not match the height.
            If i = col1 Then
                myFreeform.AddNodes(1, 0, x_ - 2, y_ - 9, x_ - 1, y_ - 10, mLeft, mTop)
            Else
                myFreeform.AddNodes(0, 0, x_ - 2, y_ - 9, x_ - 1, y_ - 10, x_, y_ - 11)
            End If
        Next

        ' Selecting the new shape makes the later Selection calls act on it. Hiding the fill keeps
        ' the cells visible.
        myFreeform.ConvertToShape.Select()
        xlApp.Selection.ShapeRange.Fill.Visible = 0

        Dim myShape As Object

        If isEdition_Chk.Checked Then

            Dim mShapeName As String
            mShapeName = xlApp.Selection.ShapeRange.Name

            Dim textBox1 As Object
            ' The label shape is 30 by 27 points, placed 10 points right of the selection and
            ' aligned with its bottom edge.
            textBox1 = xlApp.ActiveSheet.Shapes.AddShape(7, mLeft + mLength + 10, mTop + mHight, 30, 27)
            textBox1.Fill.Visible = 0

            Dim textBox1Text As Object
            textBox1Text = textBox1.TextFrame2
            textBox1Text.TextRange.Characters.Text = mEdition
            With textBox1Text.TextRange.Font
                .Size = 10
                ' RGB builds the Office colour value from the separate channels, so the ARGB
                ' integer is not passed directly.
                .Fill.ForeColor.rgb = RGB(mRGBColor.R, mRGBColor.G, mRGBColor.B)
                .Name = "宋体"
            End With

            textBox1Text.VerticalAnchor = 4
            textBox1Text.TextRange.ParagraphFormat.Alignment = 2

            ' After grouping, the selection is the group, so the line colour below applies to the
            ' outline and the label together.
            xlApp.ActiveSheet.Shapes.Range({mShapeName, textBox1.Name}).Select()
            xlApp.Selection.ShapeRange.Group.Select()

        End If

        With xlApp.Selection.ShapeRange.Line
            .ForeColor.rgb = RGB(mRGBColor.R, mRGBColor.G, mRGBColor.B)
        End With
        myFreeform = Nothing

        xlApp.ScreenUpdating = True

        ' These values are saved only after a drawing succeeds. The error path skips them.
        mSaveSetting(mToolName & "_版次", Edition_Text.Text)
        mSaveSetting(mToolName & "_是否显示版次", isEdition_Chk.Checked)

        If isClose_Chk.Checked Then Me.Dispose()
        Exit Sub

' Any error ends up here, turns screen updating back on and leaves the form open.
L0:
        Msgboxa(Err.Description, 1)
        xlApp.ScreenUpdating = True

    End Sub

    Private Sub isEdition_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles isEdition_Chk.CheckedChanged, isClose_Chk.CheckedChanged
        ' This handler is shared with isEdition_Chk, but only the close flag is saved here.
        If sender Is isClose_Chk Then mSaveSetting(mToolName & "_自动关闭窗体", isClose_Chk.Checked)
    End Sub
End Class
