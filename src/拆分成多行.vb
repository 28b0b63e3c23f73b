''' <summary>
''' Splits the text in one chosen worksheet column into several rows, repeating the other columns on
''' each new row. On load, the column list is filled from the sheet's titles and preset to the
''' active cell's column. Choosing a column scans that column's cells and offers every separator
''' character found in them. The button then builds a regular expression from the chosen separator,
''' copies the used range, writes one output row per piece, and puts the result in a new workbook.
''' </summary>
Public Class 拆分成多行

    Private new_Share As New M_Share

    Private Sub 拆分行_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        Dim Arr = new_Share.GetColumnTitle("", "")
        With Column_Com
            .Items.AddRange(Arr)
            ' The title list is indexed from zero, so an active cell in column C (3) selects
            ' Arr(2).
            .Text = Arr(xlApp.ActiveCell.Column - 1)
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Column_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Column_Com.SelectedIndexChanged
        加载分割符()
    End Sub
#Region "加载分隔符"

    Public Sub 加载分割符()
        Dim Data
        Dim Dic = CreateObject("scripting.dictionary")
        Dim i As Integer
        i = Column_Com.SelectedIndex + 1

        Dim Rng = new_Share.GetSelectColumnToRng(i, Nothing)
        If Not Rng Is Nothing Then Data = Rng.value Else Exit Sub

        Dim Col, RegMatch, Item
        Dim strTest As String
        Dim r As Long
        For r = 1 To UBound(Data)
            strTest = Data(r, 1)
            ' Every character that is not a digit, an ASCII letter or in the CJK range starting at
            ' 一 counts as a separator. The matches come back joined by tabs.
            RegMatch = Reg.RegexMatch(Data(r, 1), "[^0-9A-Za-z一-﨩]", vbTab)
            Col = Split(RegMatch, vbTab)
            If UBound(Col) > -1 Then
                For c = 0 To UBound(Col)
                    Item = Col(c)
                    If Len(Item) > 0 Then
                        Select Case Item
                            Case Chr(10)
                                Item = "换行符"
                            Case " "
                                Item = "空格"
                        End Select
                        ' Dictionary keys remove duplicates. A line feed and a space are stored
                        ' under readable labels, which 开始拆分 maps back to the real characters.
                        Dic(Item) = 0
                    End If
                Next
            End If
        Next
        SplitText_Com.Items.Clear()
        If Dic.count > 0 Then
            SplitText_Com.Items.AddRange(Dic.keys)
        End If
    End Sub
#End Region

    Private Sub SplitText_Com_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitText_Com.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始拆分()
    End Sub
#Region "开始拆分"

    Public Sub 开始拆分()
        On Error GoTo err
        Dim ArrTmp(0, 0)
        Dim Data
        Dim xCol As Integer, xRow As Long, xCCol As Integer
        xCol = Column_Com.SelectedIndex + 1

        Dim j As Integer '列循环计数
        Dim n As Long  '返回的有效总行数（含标题行）

        Dim newS As String
        Dim RegM As String
        Dim Col
        Dim SplitText As String = SplitText_Com.Text
        If SplitText = "" Then
            Msgboxa("分割符号不能为空", 1)
            Exit Sub
        Else
            SplitText = Replace(Replace(SplitText, "空格", " "), "换行符", Chr(10))
            ' Text already written as a negated class "[^…" is used as it is. Otherwise \ ( | { ^
            ' are escaped and the text is wrapped, so "," becomes "[^,]+". A cell holding "a,b,,c"
            ' then yields a, b and c, and the empty piece is dropped.
            If Not SplitText Like "[\[]^*" Then
                SplitText = Reg.RegexReplace(SplitText, "([\\\(\|\{\^])", "\$1")
                SplitText = "[^" & SplitText & "]+"
            End If
        End If
        xRow = new_Share.GetMaxR(Nothing)
        xCCol = new_Share.GetMaxC(Nothing)

        With xlApp.ActiveSheet
            Data = .range("a1", .cells(xRow, xCCol)).value
        End With
        ' There is room for an average of 200 output rows per source row. Writing past that raises
        ' an error, which goes to the err handler.
        ReDim ArrTmp((xRow * 200), xCCol)
        For xCurRow = 1 To xRow
            newS = Data(xCurRow, xCol)
            RegM = Reg.RegexMatch(newS, SplitText, vbTab)
            Col = Split(RegM, vbTab)
            If UBound(Col) > -1 Then
                For k = 0 To UBound(Col)
                    For j = 1 To xCCol
                        If j <> xCol Then '如果不是分割列
                            ' The leading apostrophe makes Excel keep each value as text, so
                            ' leading zeros and number-like strings are preserved.
                            ArrTmp(n, j - 1) = "'" & Data(xCurRow, j)
                        Else
                            ArrTmp(n, j - 1) = "'" & Col(k)
                        End If
                    Next
                    n = n + 1
                Next
            Else
                For j = 1 To xCCol
                    ArrTmp(n, j - 1) = "'" & Data(xCurRow, j)
                Next
                n = n + 1
            End If

        Next
        If n > 0 Then
            xlApp.Workbooks.Add()
            ' Only the first n rows of the buffer are written, so the unused rows are left out.
            xlApp.ActiveSheet.Range("A1").Resize(n, xCCol) = ArrTmp
        End If

        Msgboxa("拆分完成", 1)
        ' The form closes only after a successful split. On an error, the message is shown and the
        ' form stays open.
        Dispose()
        Exit Sub
err:
        Msgboxa(Err.Description, 1)
    End Sub
#End Region


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ViewToolHelp(Me.Name)
    End Sub
End Class
