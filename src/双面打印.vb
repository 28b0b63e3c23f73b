''' <summary>
''' Prints a page range of the active worksheet in xlApp one page at a time. It can print odd, even
''' or all pages, optionally from last to first, repeated for the chosen number of copies. On load
''' the window is centered and non-resizable, odd pages are selected, and the end page is filled in.
''' The print button calls 开始打印, which validates the range and asks for confirmation before
''' printing. Any runtime error jumps to one handler at the end of 开始打印.
''' </summary>
Public Class 双面打印

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        Odd_Rad.Checked = True
        ' The end page defaults to the page count Excel reports for the active sheet's page setup.
        Dim i% = xlApp.ActiveSheet.PageSetup.Pages.Count
        EndP_Nud.Value = i%
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click, Label3.Click, Label5.Click
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        M_Main.ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始打印()
    End Sub

    Public Sub 开始打印()
        On Error GoTo L0
        Dim a$ = "在打印时发生错误，请检查你的打印机设置"
        Dim j%, s%
        Dim Start% = StartP_Nud.Value
        Dim [End] As Integer = EndP_Nud.Value
        Dim N% = Count_Nud.Value

        ' A zero in any box stops here before the order check and the confirmation prompt.
        If Start% = 0 Or [End] = 0 Or N% = 0 Then
            Msgboxa("填写页码范围或份数必须大于或等于1的数字)", 1)
            Exit Sub
        End If
        If [End] < Start% Then
            Msgboxa("结束页不能比起始页小，请重新输入页码范围", 1)
            Exit Sub
        End If

        If MsgBox("是否开始打印", MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        '非逆序打印-------------------------------------------------------------------------------
        If ReverserOrder_Chk.Checked = False Then
            '非逆序打印-奇数页---------------------------------------------
            If Odd_Rad.Checked = True Then
                ' Odd mode moves Start up to an odd page once, before the copy loop; for example,
                ' Start 4 becomes 5, and with End 4 the loop then prints nothing.
                If Start% Mod 2 = 0 Then Start% += 1

                For s% = 1 To N%
                    ' Each page goes out as its own PrintOut call, and every copy repeats the
                    ' whole pass over the range.
                    For j% = Start% To [End] Step 2
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
                '非逆序打印-偶数页------------------------------------
            ElseIf Even_Rad.Checked = True Then
                For s% = 1 To N%
                    ' After the first pass Start is already even, so this check only changes Start
                    ' once; for example, Start 3 and End 8 prints 4, 6, 8 per copy.
                    If Start% Mod 2 = 1 Then Start% += 1
                    For j% = Start% To [End] Step 2
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
                '非逆序打印-所有------------------------------------
            Else
                For s% = 1 To N%
                    For j% = Start% To [End]
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
            End If
            '逆序打印-------------------------------------------------------------
        Else
            '逆序打印-奇数页------------------------------------------------
            If Odd_Rad.Checked = True Then
                For s% = 1 To N%
                    ' Reverse odd mode lowers End to an odd page; for example, End 10 becomes 9,
                    ' giving 9, 7, 5 and so on down to Start or Start+1.
                    If [End] Mod 2 = 0 Then [End] -= 1
                    For j% = [End] To Start% Step -2
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
                '逆序打印-偶数页--------------------------------------------
            ElseIf Even_Rad.Checked = True Then
                For s% = 1 To N%
                    ' If lowering End drops it below Start, as with Start = End = 3, nothing is
                    ' printed.
                    If [End] Mod 2 = 1 Then [End] -= 1
                    For j% = [End] To Start% Step -2
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
                '逆序打印-所有---------------------------------------------
            Else
                For s% = 1 To N%
                    For j% = [End] To Start% Step -1
                        xlApp.ActiveSheet.PrintOut(From:=j, To:=j)
                    Next
                Next
            End If
        End If
        ' This exit keeps a successful run from falling into the error handler below.
        Exit Sub
L0:
        ' Error 1004 gets the printer-settings message; any other error shows its own description.
        If Err.Number = 1004 Then
            Msgboxa(a$, 1)
        Else
            Msgboxa(Err.Description, 1)
        End If
        Exit Sub
    End Sub
End Class
