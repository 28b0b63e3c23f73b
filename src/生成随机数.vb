''' <summary>
''' Fills every cell of the current Excel selection with random numbers between the chosen minimum
''' and maximum, rounded to 0–5 decimal places. The form loads its last settings on open, stored
''' under keys prefixed with the form's name, and `saveSet` writes them back after a successful run.
''' `开始生成` passes the selection to `SaveToXmlRng` before writing any cell, then calls `SetOnUndo`.
''' In no-repeat mode a dictionary records numbers already written, and duplicates are redrawn.
''' </summary>
Public Class 生成随机数
    Dim mToolName As String
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            '不显示最小化和最大化按钮
            .MaximizeBox = False
            .MinimizeBox = False
            '固定为对话框
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With
        Max_Nud.Value = mGetSetting(mToolName + "_最大值", 100)
        Min_Nud.Value = mGetSetting(mToolName + "_最小值", 0)
        Decimal_Nud.Value = mGetSetting(mToolName + "_小数位", 0)
        Repeat_Chk.Checked = mGetSetting(mToolName & "_不重复", False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始生成()
        '执行完毕自动关闭------------------------------------
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
    End Sub

    Public Sub 开始生成()
        On Error GoTo err1
        Dim myDecimal As Decimal, mTxt As String
        Dim xR, nowCell
        Dim maxValue, minValue As Double
        Dim rNumber As Double
        Dim myDict = CreateObject("scripting.dictionary")
        Dim cn As Integer
        Dim mRepeat As Boolean
        mRepeat = Repeat_Chk.Checked
        minValue = Min_Nud.Value
        maxValue = Max_Nud.Value
        myDecimal = Decimal_Nud.Value
        ' Only 0 to 5 places get a pattern here; any other value leaves `mTxt` unassigned.
        Select Case myDecimal
            Case 0
                mTxt = "0"
            Case 1
                mTxt = "0.0"
            Case 2
                mTxt = "0.00"
            Case 3
                mTxt = "0.000"
            Case 4
                mTxt = "0.0000"
            Case 5
                mTxt = "0.00000"
        End Select
        xR = xlApp.Selection
        SaveToXmlRng(xR)
        With xlApp
            '初始化随机数生成器
            Randomize()
            For Each nowCell In xR
' Duplicate redraws jump back here for the same cell. Example: min 1, max 2, 1 place gives
' Round(10)+1 = 11 steps, so Int(11*Rnd()) yields 0–10, which maps to 1.0–2.0.
RRR:
                ' Draws one of the evenly spaced steps (10^-places) from min to max with equal
                ' chance; Text formats it to mTxt and the clamps keep it within min and max.
                rNumber = .Text(Int((Math.Round((maxValue - minValue) * 10 ^ myDecimal) + 1) * Rnd()) / 10 ^ myDecimal + minValue, mTxt)
                If rNumber > maxValue Then rNumber = maxValue
                If rNumber < minValue Then rNumber = minValue
                ' `cn` counts collisions across the whole selection, not per cell. If the range
                ' holds fewer distinct values than there are cells, it passes 10000 and the loop
                ' stops, leaving the remaining cells unwritten.
                If mRepeat Then
                    If myDict.exists(rNumber) = False Then
                        nowCell.Value = rNumber
                        myDict(rNumber) = 0
                    Else
                        cn += 1
                        If cn > 10000 Then Exit For
                        GoTo RRR
                    End If
                Else
                    nowCell.Value = rNumber
                End If
            Next
        End With

        ' This is reached only without an error; any error jumps to `err1`, which skips both the
        ' undo call and saving the settings.
        SetOnUndo()
        saveSet()
        Exit Sub
err1: Msgboxa(Err.Description, 1)
    End Sub

    Public Sub saveSet()
        mSaveSetting(mToolName & "_最大值", Max_Nud.Value)
        mSaveSetting(mToolName & "_最小值", Min_Nud.Value)
        mSaveSetting(mToolName & "_小数位", Decimal_Nud.Value)
        mSaveSetting(mToolName & "_不重复", Repeat_Chk.Checked)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
