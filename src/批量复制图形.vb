Public Class 批量复制图形
    ''' <summary>
    ''' TypeName of the Excel selection is tested against this alternation without anchors, so any
    ''' type name that contains one of these words matches, for example "TextBox" through "Box".
    ''' </summary>
    Const Pattern As String = "Rectangle|Picture|Line|Oval|Shape|ChartArea|CheckBox|Box|Button|OptionButton|DropDown|ScrollBar|Label"
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With
    End Sub
    ''' <summary>
    ''' Copies the selected shape CopyCount times, and each copy is offset from the copy before it.
    ''' Example: Top 100 with a downward offset of 20 and a count of 3 gives copies at 120, 140 and
    ''' 160.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo ErrHanding
        Dim offSetDown As Double
        offSetDown = Down_Nud.Value
        Dim offSetRight As Double
        offSetRight = Right_Nud.Value
        Dim CopyCount As Integer
        CopyCount = CopyCount_Nud.Value
        ' The start positions are held as Long, so a fractional Top or Left is rounded to a whole
        ' number before any offset is added.
        Dim regObj As Object, TopY As Long
        Dim LeftX As Long
        regObj = CreateObject("VBSCRIPT.REGEXP")
        With regObj
            .Global = True
            .Pattern = Pattern
        End With
        If regObj.test(TypeName(xlApp.Selection)) Then
            With xlApp.Selection
                TopY = .Top
                LeftX = .Left
                ' Copied once only; every paste in the loop reuses the same clipboard content.
                .Copy
            End With
            ' Screen updating is turned off for the loop and turned back on at both exits, the
            ' normal one and ErrHanding, so a failure does not leave Excel frozen.
            xlApp.ScreenUpdating = False
            Dim i As Integer
            For i = 1 To CopyCount
                ' Pasting makes the new copy the selection, so the With block below moves that
                ' copy rather than the original.
                xlApp.ActiveSheet.Paste
                With xlApp.Selection
                    .Top = TopY + offSetDown
                    .Left = LeftX + offSetRight
                    ' Read back after assigning, so the next copy is offset from where this copy
                    ' actually ended up.
                    TopY = .Top
                    LeftX = .Left
                End With
            Next i
            xlApp.ScreenUpdating = True
        Else
            Msgboxa("请先选定一个图形", 1)
        End If
        Exit Sub
ErrHanding:
        xlApp.ScreenUpdating = True
        ' Error 1004 gets its own message; any other error shows its description.
        Select Case Err.Number
            Case 1004
                Msgboxa("请只选定一个图形", 1)
            Case Else
                Msgboxa(Err.Description, 1)
        End Select
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call ViewToolHelp(Me.Name)
    End Sub


    ''' <summary>
    ''' Fills in the selected shape's height, so the copies stack edge to edge below each other;
    ''' Button3 does the same thing.
    ''' </summary>
    Private Sub Down_Nud_DoubleClick(sender As Object, e As EventArgs) Handles Down_Nud.DoubleClick
        If Reg.RegexTest(TypeName(xlApp.Selection), Pattern) = True Then
            Down_Nud.Value = xlApp.Selection.height
        Else
            Msgboxa("请选择一个图形", 1)
        End If
    End Sub


    ''' <summary>
    ''' Fills in the selected shape's width, so the copies line up edge to edge to the right;
    ''' Button4 does the same thing.
    ''' </summary>
    Private Sub Right_Nud_DoubleClick(sender As Object, e As EventArgs) Handles Right_Nud.DoubleClick
        If Reg.RegexTest(TypeName(xlApp.Selection), Pattern) = True Then
            Right_Nud.Value = xlApp.Selection.width
        Else
            Msgboxa("请选择一个图形", 1)
        End If
    End Sub

    Private Sub Right_Nud_ValueChanged(sender As Object, e As EventArgs) Handles Right_Nud.ValueChanged

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Reg.RegexTest(TypeName(xlApp.Selection), Pattern) = True Then
            Down_Nud.Value = xlApp.Selection.height
        Else
            Msgboxa("请选择一个图形", 1)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Reg.RegexTest(TypeName(xlApp.Selection), Pattern) = True Then
            Right_Nud.Value = xlApp.Selection.width
        Else
            Msgboxa("请选择一个图形", 1)
        End If
    End Sub
End Class
