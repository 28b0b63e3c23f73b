' Turns loosely written date text into Date values, checks English words in worksheet cells
' against a word list, and toggles AutoFilter on the active sheet. FormatTime rewrites Chinese and
' financial numerals and English month abbreviations as digits, turns every other character into a
' slash, then splits the result and rebuilds a string that CDate can read. Its ri argument
' supplies the missing day, and ri = 0 asks for month end instead. The spell check collects
' unknown words per cell address into a dictionary and lists them in a form.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms


Partial Public Class ToolMoudle

    Public Function FormatTime(mStr As Object, Optional ri As Object = 1) As Date
        Dim Str
        Dim StrArray As Object, NumArray As Object, NumValArray As Object, MonthArray As Object
        ' Empty input returns Nothing, which becomes the default Date.
        If mStr = "" Then
            FormatTime = Nothing
            Exit Function
        End If
        StrArray = New String() {"零", "壹", "贰", "叁", "肆", "伍", "陆", "柒", "捌", "玖", "拾"}
        NumArray = New String() {"〇", "一", "二", "三", "四", "五", "六", "七", "八", "九", "十"}
        NumValArray = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
        MonthArray = New Object() {0, "JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        ' Financial numerals map to plain numerals, and 另, ○ and ASCII 0 all become 〇, so later
        ' steps have only one set of symbols to handle.
        For i As Integer = 0 To 10
            mStr = Replace(mStr, StrArray(i), NumArray(i))
        Next
        mStr = Replace(mStr, "另", "〇")
        mStr = Replace(mStr, "○", "〇")
        mStr = Replace(mStr, "0", "〇")

        ' Tens go first: "二十一" becomes "20一", then "0一" becomes "1", giving "21". "十二" becomes
        ' "10二" and then "12".
        For i As Integer = 1 To 3
            mStr = Replace(mStr, NumArray(i) & NumArray(10), NumValArray(i) * 10)
        Next
        mStr = Replace(mStr, "十", "10")
        For i As Integer = 1 To 9
            mStr = Replace(mStr, NumValArray(0) & NumArray(i), NumValArray(i))
        Next
        ' Remaining numerals map digit by digit, so "二〇二三" becomes "2023".
        For i As Integer = 0 To 10
            mStr = Replace(mStr, NumArray(i), NumValArray(i))
        Next
        mStr = UCase(mStr)
        For i As Integer = 1 To 12
            mStr = Replace(mStr, MonthArray(i), NumValArray(i))
        Next
        Dim regex3
        regex3 = CreateObject("VBScript.RegExp")
        ' Every non-digit character becomes a separator, for example "2023年3月5日" gives
        ' "2023/3/5/".
        regex3.Pattern = "\D"
        regex3.Global = True
        regex3.IgnoreCase = False
        mStr = regex3.Replace(mStr, "/")
        regex3 = Nothing

        Dim bMonth As Integer = 0
        ' A bare digit run is cut as yyyymmdd, with the month padded to two digits. For example
        ' "20230315" gives "2023/03/15", and "202303" gets ri (or 1) as its day.
        If mStr = Replace(mStr, "/", "") Then
            '年月  8位数  要增加月的天数
            If Len(mStr) < 7 Then bMonth = 1
            If ri = 0 Then
                mStr = Mid(mStr, 1, 4) & "/" & xlApp.WorksheetFunction.Text(Mid(mStr, 5, 2), "00") & "/" & Mid(mStr, 7, 2) & IIf(Len(mStr) < 7, 1, "")
            Else
                mStr = Mid(mStr, 1, 4) & "/" & xlApp.WorksheetFunction.Text(Mid(mStr, 5, 2), "00") & "/" & Mid(mStr, 7, 2) & IIf(Len(mStr) < 7, ri, "")
            End If
        End If

        Dim lenOrg As Integer
        ' Leading slashes are stripped and doubled slashes collapsed until the length stops
        ' shrinking, so "//2023///3" becomes "2023/3".
        Do
            lenOrg = Len(mStr)
            If Left(mStr, 1) = "/" Then mStr = Mid(mStr, 2)
            mStr = Replace(mStr, "//", "/")
        Loop While lenOrg > Len(mStr)

        If Right(mStr, 1) = "/" Then mStr = Left(mStr, Len(mStr) - 1)

        Dim mArray
        mArray = Split(mStr, "/")
        ' A lone year gets "/1/1". Year and month get day ri, or day 1 flagged for month end when
        ' ri is 0.
        Select Case UBound(mArray)
            Case 0
                If mArray(0) = "" Then
                    FormatTime = Nothing
                    Exit Function
                Else
                    mStr = mStr & "/1/1"
                    mArray = Split(mStr, "/")
                End If
            Case 1
                If ri = 0 Then
                    mStr = mStr & "/1"
                    bMonth = 1
                Else
                    mStr = mStr & "/" & ri
                End If
                mArray = Split(mStr, "/")
        End Select

        Dim StrArr As Object, jb As Integer
        ' Parts 0 to 2 are joined with "/", part 3 with a space, and parts 4 and 5 with ":". Val
        ' drops leading zeros.
        StrArr = New String() {"", "/", "/", " ", ":", ":"}
        For jb = 0 To UBound(mArray)
            Str = Str & StrArr(jb) & Val(mArray(jb))
        Next
        ' After the loop jb equals the part count, so a date plus hour gets ":00" added for CDate.
        If jb = 4 Then
            Str = Str & ":00"
        End If
        FormatTime = CDate(Str)
        ' Day 0 of the following month is the last day of this month, for example 2023/2 gives 28
        ' February 2023.
        If (jb = 2 Or bMonth = 1) And ri = 0 Then FormatTime = DateSerial(Year(FormatTime), Month(FormatTime) + 1, 0)

    End Function


    '英文拼写检查
    Public Sub m英文拼写检查()

        Dim MyDict, MyDictB As Object, i As Integer
        Dim LanStr As String
        Dim Rng As Object, ts As String, arrLs As Object, LS As String, Rng0 As Object
        Dim Addr As String, MatchStr As String, Words As Object, g As Integer
        MyDict = CreateObject("scripting.dictionary") '初始化
        MyDictB = CreateObject("scripting.dictionary") '初始化

        ' The word list lives in the Resource folder under the tools path.
        LanStr = GetToolsPath() & "\Resource\拼写.txt"

        If Dir(LanStr) = "" Then
            Msgboxa("工具所在位置下缺少拼写.txt文件", 1)
            Exit Sub
        End If


        ' With one cell selected the used range is checked; otherwise the selection is checked.
        If xlApp.Selection.count = 1 Then
            Rng = new_Share.GetUsedToRng(Nothing)
        Else
            Rng = new_Share.GetSelectToRng(Nothing)
        End If

        If Rng Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If

        ts = ReadTxt(LanStr)
        If ts = "" Then
            Msgboxa("拼写文件中没有内容", 1)
            Exit Sub
        End If
        ' Each line becomes a lowercased key, so matching ignores case, and blank lines are
        ' skipped.
        arrLs = Split(ts, vbCrLf)
        For i = 0 To UBound(arrLs)
            LS = LCase(arrLs(i))
            If Len(LS) > 0 Then MyDict(LS) = 0
        Next
        For Each Rng0 In Rng
            ts = Rng0.Value
            Addr = Rng0.Address
            ' The pattern needs at least two letters and allows one inner apostrophe or hyphen, so
            ' single letters are never checked.
            MatchStr = Reg.RegexMatch(ts, "[a-zA-Z]+['\-]?[a-zA-Z]+", vbTab)
            If MatchStr <> "" Then
                Words = Split(MatchStr, vbTab)
                For g = 0 To UBound(Words)
                    LS = Replace(Words(g), " ", "")
                    ' Keying on address plus word reports a word only once per cell.
                    If MyDict.exists(LCase(LS)) = False Then MyDictB(Addr & "|" & LS) = 0
                Next
            End If
        Next


        Dim f1 As New 拼写检查
        If MyDictB.Count > 0 Then
            With f1.List1
                .Items.Clear()
                Dim l1 As Object
                Dim arrNew As Object
                For Each l1 In MyDictB.keys
                    ' Each key splits back into the address column and the word column.
                    arrNew = Split(l1, "|")
                    With .Items.Add(CStr(arrNew(0)))
                        .SubItems.Add(CStr(arrNew(1)))
                    End With
                Next
            End With
            f1.ts.Text = "共找到" & MyDictB.Count & "条记录"
            f1.Show()
        Else
            f1.List1.Clear()
            Msgboxa("没有检查出问题", 1)
        End If
    End Sub


    '自动筛选
    Public Sub m自动筛选()
        ' The sub acts as a toggle: an active filter is removed and nothing else happens.
        If xlApp.ActiveSheet.AutoFilterMode = True Then
            取消筛选()
            Exit Sub
        Else
            智能筛选()
        End If

        ShowMenu("★接下来是否希望<任意位置点击可忽略>" & vbLf & "复制筛选结果到新表", "")


    End Sub
    Public Sub 取消筛选()
        Dim s1 As String, i As Long
        ' Any error jumps to the end label and the rest is skipped silently.
        On Error GoTo fgsdfg
        ' The selection and horizontal scroll position are saved so that turning the filter off
        ' does not move the view.
        s1 = xlApp.Selection.Address()
        i = xlApp.ActiveWindow.ScrollColumn
        '取消筛选
        xlApp.ActiveSheet.AutoFilterMode = False
        xlApp.Range(s1).Select()
        xlApp.ActiveWindow.ScrollColumn = i
        ' Setting StatusBar to False gives the status bar back to Excel.
        xlApp.StatusBar = False
fgsdfg:
    End Sub

End Class
