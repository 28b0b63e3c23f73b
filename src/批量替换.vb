' Bulk find-and-replace form for Excel that applies a list of find/replace pairs to either the
' current selection or the active sheet's used range. On load it chooses the scope from the
' selection size and restores the saved list and the exact-match option. 开始替换 parses the list,
' runs each pair through Range.Replace in list order, saves the list back and may close the form.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Public Class 批量替换

    Private mToolName As String
    Private new_Share As New M_Share
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            mToolName = .Name
        End With


        ' A multi-cell selection defaults the scope to the selection; a single cell defaults it to
        ' the whole sheet.
        If M_Main.xlApp.Selection.count > 1 Then
            Select_Rad.Checked = True
        Else
            ActiveSheet_Rad.Checked = True
        End If

        ReplaceList_Text.Text = mGetSetting(mToolName & "_替换列表")
        ExactMatch_Chk.Checked = mGetSetting(mToolName & "_完全匹配", True)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        开始替换()
    End Sub


    Sub 开始替换()
        On Error GoTo error_

        Dim x, xt As Long
        Dim ismatch As Boolean
        Dim xlookat As Integer

        ' Exact match replaces only cells whose whole value equals the find text; otherwise any
        ' substring is replaced.
        If ExactMatch_Chk.Checked = True Then
            xlookat = Excel.XlLookAt.xlWhole
        Else
            xlookat = Excel.XlLookAt.xlPart
        End If

        If IgnoreCase_Chk.Checked = True Then
            ismatch = True
        Else
            ismatch = False
        End If

        Dim 替换文本 As String = ReplaceList_Text.Text

        If 替换文本 = "" Then
            Msgboxa("替换文本框中不能没有内容")
            Exit Sub
        Else
            ' Tabs become "|", so pairs pasted from two spreadsheet columns work. The list is
            ' saved in this converted form.
            Dim init_str As String = Replace(替换文本, Chr(9), "|")
            If InStr(init_str, "|") = 0 Then
                Msgboxa("文本框中没有 | 或 Tab分割符无法进行替换")
                Exit Sub
            Else

                xlApp.ScreenUpdating = False
                xlApp.DisplayAlerts = False

                Dim Target
                Dim find, change, temp As String


                If Select_Rad.Checked = True Then
                    Target = new_Share.GetSelectToRng()
                    If Target Is Nothing Then
                        xlApp.DisplayAlerts = True
                        xlApp.ScreenUpdating = True
                        Msgboxa("选定范围中没有数据")
                        Exit Sub
                    End If
                Else
                    ' The whole used range of the active sheet.
                    Target = xlApp.Intersect(xlApp.ActiveSheet.UsedRange, xlApp.Cells)
                End If

                Dim arr = Split(init_str, Chr(10))
                ' Called before any Replace, so it sees the original cell values; SetOnUndo runs
                ' only after every pair has been applied.
                SaveToXmlRng(Target)
                For x = 0 To UBound(arr)
                    ' Lines are split on LF and any CR is stripped, so CRLF input works.
                    temp = Replace(arr(x), Chr(13), "")
                    Dim m = Split(temp, "|")
                    ' Only lines with exactly one separator and a non-empty find part are used:
                    ' "a|b" applies, while "a|b|c" and "|b" are skipped.
                    If UBound(m) = 1 Then
                        find = m(0)
                        If find <> "" Then
                            change = m(1)
                            ' Pairs run in list order, so later pairs see earlier results: "a|b"
                            ' then "b|c" turns "a" into "c".
                            Target.Replace(What:=find, Replacement:=change, lookat:=xlookat, SearchOrder:=Excel.XlSearchOrder.xlByColumns, MatchCase:=ismatch)
                        End If
                    End If
                Next
                Target.Replace("", "", 2)
                xlApp.DisplayAlerts = True
                xlApp.ScreenUpdating = True
                SetOnUndo()
                Msgboxa("批量替换完成")

                mSaveSetting(mToolName & "_替换列表", init_str)

                If mGetSetting("参数设置_窗体自动关闭", True) = True Then
                    Me.Close()
                End If
            End If
        End If
        Exit Sub
error_:
        ' Restores screen updating and alerts, which may have been switched off before the error.
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description)
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
