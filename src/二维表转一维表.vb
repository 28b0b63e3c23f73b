Public Class 二维表转一维表
    Dim mToolName As String
    Dim new_Share As New Excel工具.M_Share
    Private Sub 二维表转一维表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen '窗口居中显示
            .MaximizeBox = False '禁用最大化
            .MinimizeBox = False '禁用最小化
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle '禁止拖动改变窗体大小
        End With
        mToolName = Me.Name
        InitializationListView()
        加载表头()
    End Sub

    ''' <summary>
    ''' Configures L1 as a two-column details list, header text and field type, which 加载表头 fills.
    ''' </summary>
    Sub InitializationListView()
        With Me.L1
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .BorderStyle = BorderStyle.None
            .Columns.Add("标题名称", Width:=120, TextAlign:=HorizontalAlignment.Center)
            .Columns.Add("字段类型", Width:=60, TextAlign:=HorizontalAlignment.Center)
            .GridLines = True
        End With
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ViewToolHelp(Me.Name)
    End Sub
    ''' <summary>
    ''' Lists each header cell of row T, one item per column up to GetMaxC; the first C columns are
    ''' marked 行字段 in blue and the rest 列字段.
    ''' </summary>
    Sub 加载表头()
        Dim arr As Object, i, MaxC As Integer, T As Long, C As Integer
        MaxC = new_Share.GetMaxC(Nothing)
        T = TitleRow_Nud.Value
        C = Column_Nud.Value
        ' A one-cell range returns a single value rather than an array, which is why the item text
        ' checks IsArray.
        arr = xlApp.Cells(T, 1).resize(1, MaxC).value
        With Me.L1
            .Items.Clear()
            For i = 1 To MaxC
                With .Items.Add(CStr(If(IsArray(arr), arr(1, i), arr)))
                    If i <= C Then
                        .SubItems.Add("行字段")
                        .ForeColor = Color.Blue
                    Else
                        .SubItems.Add("列字段")
                    End If
                End With
            Next
        End With

    End Sub

    ''' <summary>
    ''' Both KeyUp and ValueChanged reload the list, so a typed number refreshes it without waiting
    ''' for the value to be committed.
    ''' </summary>
    Private Sub TitleRow_Nud_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TitleRow_Nud.KeyUp
        加载表头()
    End Sub
    Private Sub TitleRow_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleRow_Nud.ValueChanged
        加载表头()
    End Sub

    Private Sub Column_Nud_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Column_Nud.KeyUp
        加载表头()
    End Sub

    Private Sub Column_Nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Column_Nud.ValueChanged
        加载表头()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        开始转换()
    End Sub
    ''' <summary>
    ''' Unpivots the used range: for each row below T and each column after C, it writes one output
    ''' row holding the C key values, that column's header and the cell value. For example, T=1, C=1
    ''' and a 3×4 range give 2×3=6 rows plus a header row.
    ''' </summary>
    Sub 开始转换()
        On Error GoTo errorHandle
        Dim Rng As Object, C As Integer, i As Long, x As Integer, n As Integer
        Dim arr(0, 0), Arr1 As Object
        Dim T As Long, nR As Integer, mR As Long
        C = Column_Nud.Value
        Rng = new_Share.GetUsedToRng(Nothing)
        T = TitleRow_Nud.Value
        Arr1 = Rng.Value
        mR = UBound(Arr1)
        nR = UBound(Arr1, 2)
        ' mR*nR rows is always more than the rows written plus row 0; the column bound C+2 leaves
        ' room for the keys, the header and the value.
        ReDim arr(mR * nR, C + 2)
        ' These checks require at least one value column and one data row.
        If C > (nR - 1) Then Msgboxa("竖标题列不能大于或等于当前表格有数据的最大列", 1) : Exit Sub
        If T + 1 > mR Then Msgboxa("标题所在不能大于或等于当前表格有数据的最大行", 1) : Exit Sub

        ' I1 is incremented before each write, so data starts at index 1 and I1 ends equal to the
        ' rows used, which is the height written at A1.
        Dim I1 As Long = 1
        For i = T + 1 To mR
            For x = C + 1 To nR
                I1 = I1 + 1
                For n = 1 To C
                    ' Only the key headers go into row 0, so its last two cells stay empty.
                    If I1 = 2 Then '补充标题
                        arr(0, n - 1) = Arr1(T, n)
                    End If
                    arr(I1 - 1, n - 1) = Arr1(i, n)
                Next
                arr(I1 - 1, C) = Arr1(T, x) '竖标题
                arr(I1 - 1, C + 1) = Arr1(i, x) '值
            Next
        Next
        xlApp.ScreenUpdating = False
        With xlApp
            ' The new workbook becomes active, so A1 refers to it.
            .Workbooks.Add

            .Range("a1").resize(I1, C + 2).Value = arr
            With .Cells
                .EntireColumn.AutoFit '让单元格宽高自适应
                .WrapText = True
                .EntireRow.AutoFit
            End With

        End With

        xlApp.ScreenUpdating = True
        Msgboxa("转换完成", 1)
        Me.Dispose()
        Exit Sub
' Restores screen updating that an error may have left off.
errorHandle:
        xlApp.ScreenUpdating = True
        Msgboxa(Err.Description, 1)
    End Sub

End Class
