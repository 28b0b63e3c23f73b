''' <summary>
''' Applies one arithmetic operation with a single number to the current Excel selection, and
''' remembers the chosen operation and number between uses. A run hands the selection to
''' SaveToXmlRng, puts the number in a helper cell and copies it, then lets Excel's paste-special
''' combine it with the selection.
''' </summary>
Public Class 统一加减乘除
    Dim mToolName As String
    Private Sub 统一加减乘除_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        mToolName = Me.Name
        ' A stored value other than the four operations leaves the radio buttons as designed.
        Select Case mGetSetting(mToolName & "-运算方式", "加")
            Case "加"
                Plus_Rad.Checked = True
            Case "减"
                Less_Rad.Checked = True
            Case "乘"
                Multiply_Rad.Checked = True
            Case "除"
                Except_Rad.Checked = True
        End Select
        ' The number is stored as text, so CDec parses it back, defaulting to 1.
        Num_Nud.Value = CDec(mGetSetting(mToolName & "-数值", CStr(1)))
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub
    Sub SaveSet()
        Dim m1 As String
        If Plus_Rad.Checked = True Then
            m1 = "加"
        ElseIf Less_Rad.Checked = True Then
            m1 = "减"
        ElseIf Multiply_Rad.Checked = True Then
            m1 = "乘"
        ElseIf Except_Rad.Checked = True Then
            m1 = "除"
        End If
        mSaveSetting(mToolName & "-运算方式", m1)
        mSaveSetting(mToolName & "-数值", CStr(Num_Nud.Value))
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo myerr
        SaveSet()
        Dim oper
        SaveToXmlRng(xlApp.Selection)
        '应用选择方法
        Dim tmpNum
        tmpNum = Num_Nud.Value
        ' Copying one cell makes paste-special apply it to each selected cell, so with 乘 and 5 a
        ' value of 3 becomes 15.
        With xlApp.Workbooks("Excel工具.xla").Sheets("tmp").range("a1")
            .value = tmpNum
            .Copy()
        End With
        If Plus_Rad.Checked = True Then
            oper = 2
        ElseIf Less_Rad.Checked = True Then
            oper = 3
        ElseIf Multiply_Rad.Checked = True Then
            oper = 4
        ElseIf Except_Rad.Checked = True Then
            oper = 5
        End If
        ' -4163 is Excel's paste-values constant; operations 2 to 5 are Excel's add, subtract,
        ' multiply and divide.
        xlApp.Selection.PasteSpecial(Paste:=-4163, Operation:=oper)
        xlApp.CutCopyMode = False
        SetOnUndo()  '设置可撤消
        Exit Sub
myerr:
        MsgBox(Err.Description)
    End Sub
End Class
