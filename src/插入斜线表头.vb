' Builds a diagonal header cell in the active Excel selection through xlApp, from a small
' fixed-size dialog. On load the dialog fills the style and font-size lists, and changing the
' style calls 切换样式 to swap which preview picture and third text box are shown. Button1 reads the
' titles and font size and passes the untouched selection to SaveToXmlRng. It then formats the
' cell, adds the diagonal border (single style) or draws two line shapes (double style), writes
' the titles as space-padded lines, and calls SetOnUndo.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Public Class 插入斜线表头
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With


        With TitleStyle_Com
            .Items.AddRange(New Object() {"单线表头", "双线表头"})
            .Text = "单线表头"
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        With FontSize_Com
            ' The items are integers, but later code compares FontSize_Com.Text with the strings
            ' "9" and "12", so only those two texts lead to sizing.
            .Items.AddRange(New Object() {9, 12})
            .Text = 9
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

    End Sub

    Private Sub TitleStyle_Com_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TitleStyle_Com.SelectedIndexChanged
        Call 切换样式()
    End Sub
    Sub 切换样式()


        ' Any text other than "单线表头" counts as the double style, which needs the third title box.
        If TitleStyle_Com.Text = "单线表头" Then
            Singleline_Pic.Visible = True
            Doubleline_Pic.Visible = False
            Title3_Text.Visible = False
        Else
            Singleline_Pic.Visible = False
            Doubleline_Pic.Visible = True
            Title3_Text.Visible = True
        End If

    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim myTitle1, myTitle2, myFontsize As String


        myTitle1 = RowTitle_Text.Text
        myTitle2 = ColumnTitle_Text.Text

        myFontsize = FontSize_Com.Text


        ' Called before any formatting, so it receives the selection as it was.
        SaveToXmlRng(xlApp.Selection)

        With xlApp.Selection
            ' Font size and row height are set here only for merged cells, but both style branches
            ' below set them again in every case.
            If .MergeCells = True Then

                If myFontsize = "12" Then
                    .Font.Size = 12
                    .RowHeight = 42

                ElseIf myFontsize = "9" Then
                    .RowHeight = 36
                    .Font.Size = 9
                End If

            End If

            .WrapText = True
            .HorizontalAlignment = XlHAlign.xlHAlignLeft

        End With

        Dim myWidth As Integer


        If TitleStyle_Com.Text = "双线表头" Then
            With xlApp.Selection
                ' Index 5 is Excel's diagonal-down edge; the double style draws its diagonals as
                ' shapes instead.
                .Borders(5).LineStyle = 0
                ' Width depends on the length of myTitle1 (up to 3, exactly 4, exactly 5); a
                ' myTitle2 of 5 or more characters overrides it to 27, and a myTitle1 longer than
                ' 5 leaves the width unchanged. Example: "ABCD" at font 9 gives 19.5, or 27 if
                ' myTitle2 has six characters.
                If Len(myTitle1) <= 3 Then
                    If myFontsize = "12" Then .ColumnWidth = 16
                    If myFontsize = "9" Then .ColumnWidth = 10.5
                    If Len(myTitle2) >= 5 Then .ColumnWidth = 27
                ElseIf Len(myTitle1) = 4 Then
                    If myFontsize = "12" Then .ColumnWidth = 22
                    If myFontsize = "9" Then .ColumnWidth = 19.5
                    If Len(myTitle2) >= 5 Then .ColumnWidth = 27
                ElseIf Len(myTitle1) = 5 Then
                    If myFontsize = "12" Then .ColumnWidth = 27
                    If myFontsize = "9" Then .ColumnWidth = 22.5
                    If Len(myTitle2) >= 5 Then .ColumnWidth = 27
                End If

                If myFontsize = "12" Then
                    ' Example: a width of 150 points gives Int(15.79) = 15 spaces; at font 9 the
                    ' added 2.3 gives 17.3, stored in the Integer as 17.
                    myWidth = Int(.Width / 9.5)
                Else
                    myWidth = Int(.Width / 9.5) + 2.3
                End If


                .WrapText = True
                .HorizontalAlignment = XlHAlign.xlHAlignLeft
                .VerticalAlignment = XlVAlign.xlVAlignCenter
                .Borders.LineStyle = XlLineStyle.xlContinuous

                If myFontsize = "12" Then
                    .Font.Size = 12
                    .RowHeight = 42
                ElseIf myFontsize = "9" Then
                    .RowHeight = 36
                    .Font.Size = 9
                End If

            End With


            ' The first title is pushed right by myWidth spaces, and the second by half that plus
            ' one. With myWidth 15 this is 8.5, which the Integer parameter of Space rounds to 8.
            ' The third title starts at the left.
            xlApp.Selection.Value = Space(myWidth) + myTitle1 + Chr(10) + Space(myWidth / 2 + 1) + myTitle2 + Chr(10) + Title3_Text.Text

            With xlApp.ActiveSheet.Shapes
                Dim myLeft, myTop, myRight, myBottom As Integer
                With xlApp.Selection
                    myLeft = .Left
                    myTop = .Top
                    myRight = myLeft + .width
                    ' The first line runs from the top-left corner to the right edge just below
                    ' mid-height. For Left 0, Top 0, Width 100, Height 40 it ends at (100, 21).
                    myBottom = .Top + (.Height / 2) + 1
                End With
                With .AddLine(myLeft, myTop, myRight, myBottom)
                    .line.DashStyle = MsoLineDashStyle.msoLineSolid
                    .Line.ForeColor.RGB = RGB(0, 0, 0)
                End With
                With xlApp.Selection

                    myLeft = .Left
                    myTop = .Top
                    ' The second line runs from the top-left corner to the bottom edge just left
                    ' of mid-width. For the same cell it ends at (49, 40).
                    myRight = myLeft + (.width / 2) - 1
                    myBottom = .Top + .Height
                End With
                With .AddLine(myLeft, myTop, myRight, myBottom)
                    .line.DashStyle = MsoLineDashStyle.msoLineSolid
                    .Line.ForeColor.RGB = RGB(0, 0, 0)
                End With

            End With


        Else

            With xlApp.Selection
                .WrapText = True
                .HorizontalAlignment = XlHAlign.xlHAlignLeft
                .VerticalAlignment = XlVAlign.xlVAlignTop

                .Borders(5).LineStyle = XlLineStyle.xlContinuous

                .Borders.LineStyle = XlLineStyle.xlContinuous

                ' Titles of up to four characters get the narrower column; longer ones get 18
                ' (font 12) or 12 (font 9).
                If Len(myTitle1) <= 4 Then
                    If myFontsize = "12" Then
                        .Font.Size = 12
                        .RowHeight = 36.75
                        .ColumnWidth = 14
                    ElseIf myFontsize = "9" Then
                        .RowHeight = 24
                        .Font.Size = 9
                        .ColumnWidth = 10
                    End If
                Else
                    If myFontsize = "12" Then
                        .Font.Size = 12
                        .RowHeight = 36.75
                        .ColumnWidth = 18
                    ElseIf myFontsize = "9" Then
                        .RowHeight = 24
                        .Font.Size = 9
                        .ColumnWidth = 12
                    End If
                End If
            End With

            ' The five leading spaces move the first title right, above the diagonal, while the
            ' second stays at the left below it.
            xlApp.Selection.Value = Space(5) + myTitle1 + Chr(10) + Space(0) + myTitle2

        End If


        SetOnUndo()
        ' The dialog closes only when mGetSetting returns True for this key; True is passed as the
        ' second argument.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
    End Sub


    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Call ViewToolHelp(Me.Name)
    End Sub
End Class
