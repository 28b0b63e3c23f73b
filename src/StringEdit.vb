''' <summary>
''' Groups text helpers into nested classes: Edit inserts, deletes and replaces substrings, CaseText
''' changes letter case, DeleteBlank removes ASCII and full-width spaces, and Regex handles
''' patterns. Edit, CaseText and DeleteBlank keep no state, and each of their functions returns a
''' new string built from its input. Regex wraps one late-bound VBScript RegExp object, which its
''' constructor creates and all its methods share. Each Regex method sets Pattern before it runs, so
''' the object keeps the last pattern and case setting between calls. Positions in Edit are 1-based,
''' like the Left, Right and Mid functions it uses.
''' </summary>
Public Class StringEdit
Public Class Edit
''存放常用的修改替换函数
''需调用请使用 StringEdit.Edit. 然后自己选择调用的函数
    Public Function AddTextBefore(ByVal mText As String, ByVal AddText As String) As String
        ''添加文本到前面
        AddTextBefore = AddText & mText
    End Function
    Public Function AddTextAfter(ByVal mText As String, ByVal AddText As String) As String
        ''添加文本到后面
        AddTextAfter = mText & AddText
    End Function
    ''' <summary>
    ''' Inserts AddText after the first InsertPoint characters. For "abcd", "X" and 2, Left gives
    ''' "ab" and Right keeps the last 4-2=2 characters, "cd", so the result is "abXcd".
    ''' </summary>
    Public Function AddTextPoint(ByVal mText As String, ByVal AddText As String, Optional ByVal InsertPoint As Integer = 1) As String
        ''如果不设置InsertPoint的值则默认在第一个字符后插入
        Dim mLen As Integer
        mLen = Len(mText)
        If InsertPoint > 0 Then
            ' An InsertPoint at or past the length appends, so "abcd" with 4 or with 9 gives
            ' "abcdX".
            If mLen <= InsertPoint Then
                AddTextPoint = mText & AddText
            Else
                AddTextPoint = Left(mText, InsertPoint) & AddText & Right(mText, Len(mText) - InsertPoint)
            End If
        Else
            ' A zero or negative InsertPoint returns the text unchanged.
            AddTextPoint = mText
        End If
    End Function
    Public Function DeleteText(ByVal mText As String, ByVal DelText As String)
        ''删除指定文本
        DeleteText = Replace(mText, DelText, "")
    End Function
    Public Function DeleteTextPoint(ByVal mText As String, ByVal StartPoint As Integer, Optional ByVal DelCount As Integer = 1)
        ''删除指定位置文本
        ''如果不设置DelCount则只删除当前位置
        Dim mLen As Integer
        mLen = Len(mText)
        ' If the span would run past the end, the result is an empty string, not a shortened one:
        ' for "abc" with StartPoint 3 and DelCount 2, 3+2=5 is greater than 4.
        If StartPoint + DelCount > mLen + 1 Then
            DeleteTextPoint = ""
        Else
            ' Keeps StartPoint-1 characters on the left and mLen-DelCount-StartPoint+1 on the
            ' right. For "abcdef", 2 and 3 this keeps "a" and "ef", giving "aef".
            DeleteTextPoint = Left(mText, StartPoint - 1) & Right(mText, mLen - DelCount - StartPoint + 1)
        End If
    End Function
    Public Function ReplaceText(ByVal mText As String, ByVal OldText As String, ByVal NewText As String)
        ''查找文本替换为新文本
        ReplaceText = Replace(mText, OldText, NewText)
    End Function
End Class

Public Class CaseText
''储存常用的大小写转换函数
''需调用请使用 StringEdit.CaseText. 然后自己选择调用的函数
    Public Function UPPER(ByVal mText As String) As String
        ''转为大写
        UPPER = UCase(mText)
    End Function
    Public Function Lower(ByVal mText As String) As String
        ''转为小写
        Lower = LCase(mText)
    End Function
    Public Function SentenceFristLetterUpper(ByVal mText As String) As String
        ''句首字母转为大写
        If Len(mText) > 0 Then
            ' Lowers every character after the first, so "hELLO wORLD" becomes "Hello world".
            SentenceFristLetterUpper = UPPER(Left(mText, 1)) & Lower(Right(mText, Len(mText) - 1))
        Else
            SentenceFristLetterUpper = ""
        End If
    End Function
    Public Function WordFristLetterUpper(ByVal mText As String) As String
        ''单词首字母转为大写
        Dim i As Integer
        Dim mLen As Integer
        mLen = Len(mText)
        If mLen > 0 Then
            ' Starts from sentence case, so every letter except the first and those after a
            ' delimiter ends up lowercase.
            WordFristLetterUpper = SentenceFristLetterUpper(mText)
            For i = 1 To mLen
                ' A letter after a space or after one of . ? ! : ; ) is raised, and i < mLen keeps
                ' the i+1 read inside the string. For example, "hi there.you" becomes "Hi
                ' There.You".
                If Mid(WordFristLetterUpper, i, 1) Like "[ .?!:;)]" And i < mLen Then
                    If Mid(WordFristLetterUpper, i + 1, 1) Like "[a-z]" Then
                        ' Mid used as a statement overwrites that one character of the return
                        ' value in place.
                        Mid(WordFristLetterUpper, i + 1, 1) = UCase(Mid(WordFristLetterUpper, i + 1, 1))
                    End If
                End If
            Next
        Else
            WordFristLetterUpper = ""
        End If
    End Function
End Class

Public Class DeleteBlank
''存放常用的删除空白函数
''需调用请使用 StringEdit.DeleteBlank. 然后自己选择调用的函数
    Public Function DeleteAllBlank(ByVal mText As String)
        ''删除所有空白
        DeleteAllBlank = Replace(Replace(mText, " ", ""), "　", "")
    End Function
    Public Function DeleteAllRedundantBlank(ByVal mText As String)
        ''删除所有多余空白
        Dim s As String = Trim(Replace(mText, "　", " "))
        ' Each pass shortens every run of spaces, and the loop stops when no two spaces are
        ' adjacent: "a    b" becomes "a  b", then "a b".
        Do While InStr(s, "  ") > 0
            s = Replace(s, "  ", " ")
        Loop
        DeleteAllRedundantBlank = s
    End Function
    Public Function DeleteLeftBlank(ByVal mText As String)
        ''删除左侧空白
        DeleteLeftBlank = LTrim(mText)
    End Function
    Public Function DeleteRightBlank(ByVal mText As String)
        ''删除右侧空白
        DeleteRightBlank = RTrim(mText)
    End Function
End Class

Public Class Regex
''正则表达式函数
''需调用请使用 StringEdit.Regex. 然后自己选择调用的函数
    Private Reg
    Public IgnoreCase As Boolean = True
    Public mGlobal As Boolean = True
    Public MultiLine As Boolean = True
    ''' <summary>
    ''' The options are copied into Reg here. IgnoreCase is copied again by RegexMatch and RegexReplace,
    ''' so a change to it applies to their later calls; mGlobal and MultiLine stay as constructed.
    ''' </summary>
    Public Sub New()
        ' CreateObject needs the VBScript RegExp COM class to be available on the machine, or
        ' construction throws.
        Reg = CreateObject("VBSCRIPT.REGEXP")
        With Reg
            .Global = mGlobal
            .MultiLine = MultiLine
            .IgnoreCase = IgnoreCase
        End With
    End Sub
    Public Function RegexMatch(ByVal mText As String, ByVal mPattern As String, Optional ByVal JoinText As String = vbTab) As String
        ''正则表达式_匹配
        ''使用这个函数返回正则匹配到的值，多个则用制表符拼接起来，可自己指定拼接的字符
        On Error GoTo ERRL
        Dim Mtb As Object
        Dim i As Integer
        With Reg
            .Pattern = mPattern
            .IgnoreCase = IgnoreCase
            ' With Global on, Execute returns every non-overlapping match.
            Mtb = .Execute(mText)
        End With
        RegexMatch = ""
        If Mtb.count > 0 Then
            For i = 0 To Mtb.Count - 1 Step 1
                ' Puts JoinText between values: matches "ab" and "cd" with the default tab give
                ' "ab", a tab, then "cd".
                If RegexMatch = "" Then
                    RegexMatch = Mtb.Item(i).Value
                Else
                    RegexMatch = RegexMatch & JoinText & Mtb.Item(i).Value
                End If
            Next
            Exit Function
        Else
            Exit Function
        End If
' Any runtime error, such as an invalid pattern, comes here and gives an empty string.
ERRL:
        RegexMatch = ""
    End Function
    Public Function RegexMatchPart(ByVal mText As String, ByVal mPattern As String, Optional ByVal MatchPart As String = "0", Optional ByVal JoinText As String = "") As String
        ''正则表达式_匹配
        ''这个函数返回指定序号(从0开始)的匹配结果，多个序号用 "," 分隔，范围用 "-" 表示，例如 "1,3-5"
        ''MatchPart 为 "0" 时只返回第一个匹配，多个结果用 JoinText 拼接
        On Error GoTo ERRL
        Dim Mtb As Object
        Dim i As Integer
        Dim mrn As String
        Dim MatchPartArray, MatchPartPartArray
        Dim MatchPartStart, MatchPartEnd, Aa, k As Integer
        ' Turns MatchPart into a marker string of the wanted indexes: "1,3-5" gives
        ' "<1><3><4><5>". A piece without "-" has the same start and end. A reversed range such as
        ' "5-3" adds nothing, and pieces that are not numbers read as 0 through Val.
        MatchPartArray = Split(MatchPart, ",")
        For Aa = 0 To UBound(MatchPartArray)
            MatchPartPartArray = Split(MatchPartArray(Aa), "-")
            MatchPartStart = Val(MatchPartPartArray(0))
            MatchPartEnd = Val(MatchPartPartArray(UBound(MatchPartPartArray)))
            For k = MatchPartStart To MatchPartEnd Step 1
                mrn = mrn & "<" & k & ">"
            Next
        Next
        With Reg
            .Pattern = mPattern
            ' IgnoreCase is not copied here, so whatever value was last left on Reg applies.
            Mtb = .Execute(mText)
        End With
        RegexMatchPart = ""
        If Mtb.count > 0 Then
            ' Only the exact string "0" takes this shortcut; "0,2" goes through the marker lookup.
            If MatchPart = "0" Then
                RegexMatchPart = Mtb.Item(0).Value
            Else
                For i = 0 To Mtb.Count - 1 Step 1
                    ' The angle brackets stop "<1>" from matching inside "<12>".
                    If InStr(mrn, "<" & i.ToString & ">") > 0 Then
                        If RegexMatchPart = "" Then
                            RegexMatchPart = Mtb.Item(i).Value
                        Else
                            RegexMatchPart = RegexMatchPart & JoinText & Mtb.Item(i).Value
                        End If
                    End If
                Next
            End If
            Exit Function
        Else
            Exit Function
        End If
ERRL:
        RegexMatchPart = ""
    End Function
    Public Function RegexTest(ByVal mText As String, ByVal mPattern As String) As Boolean
        ''使用与检测是否有匹配的文本
        With Reg
            .Pattern = mPattern
            ' test only reports whether any match exists, using the IgnoreCase value left on Reg
            ' by earlier calls.
            RegexTest = .test(mText)
        End With
    End Function
    Public Function RegexReplace(ByVal mText As String, ByVal mPattern As String, ByVal RepaceText As String) As String
        ''使用匹配的文本 替换为设置的文本
        ''如果要删除匹配的文本，指定 RepaceText 为 ""
        With Reg
            .Pattern = mPattern
            .IgnoreCase = IgnoreCase
            ' With Global on, every match is replaced, and RepaceText can refer to captured groups
            ' as $1, $2 and so on.
            RegexReplace = .Replace(mText, RepaceText)
        End With
    End Function

End Class
End Class
