''' <summary>
''' Shows the names returned by new_Share.GetSheetsNameToStr in a one-column list, one name per
''' line. The user reorders them with the up/down buttons or an alphabetical sort, then applies that
''' order to the workbook. The up/down handlers swap only item text and move the selection, so the
''' text order in L1 is the only state the apply handler reads. Applying moves each named sheet into
''' its list position and then reactivates the sheet that was active before. Double-clicking an item
''' activates that sheet.
''' </summary>
Public Class 工作表排序
    Dim new_Share As New M_Share
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            ' 设置边框样式为固定单边框
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        InitializationListView()
        加载工作表()


    End Sub
    Sub InitializationListView()
        With L1
            .HeaderStyle = ColumnHeaderStyle.None '隐藏标题头  
            .FullRowSelect = True '是否点击一次，选择行 
            .LabelEdit = False '--> 是否能够编辑 
            .View = View.Details '--> View属性设置为Details表示详细列表的形式，是列表控件的主要应用方式 
            .BorderStyle = BorderStyle.None '--> ListView控件的边框风格 
            .Columns.Add("表格名称", 200, HorizontalAlignment.Center) '设置单列 
            .HideSelection = False '控件失去活动状态时，所选项仍然保持高亮显示 
        End With

    End Sub

    Sub 加载工作表()
        Dim arrSheetsName As Object, j As Integer
        ' The sheet-name string holds one name per line, so splitting on vbLf gives one list item
        ' per sheet, in the order the string lists them.
        arrSheetsName = Split(new_Share.GetSheetsNameToStr(""), vbLf)    '工作表名字符串转数组
        With L1
            For j = 0 To UBound(arrSheetsName)  '列出工作簿所有工作表
                .Items.Add(arrSheetsName(j))    '枚举工作簿所有工作表，并排列到ListView控件
            Next j
            .Items.Item(0).Selected = True    '选中第一个         
        End With

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ViewToolHelp(Me.Name)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim vIndex As Integer, vText As String
        With L1
            If .SelectedItems.Count > 0 Then
                vIndex = .SelectedItems(0).Index    '获得被选中的元素索引号
                ' The top item cannot move up, and this check keeps vIndex - 1 a valid index. For
                ' example, with [A,B,C] and B selected, the texts become [B,A,C] and the selection
                ' follows B to index 0.
                If vIndex > 0 Then                  '如果索引值大于0，才执行
                    vText = .SelectedItems(0).Text  '获得被选中的元素的值
                    .SelectedItems(0).Text = .Items(vIndex - 1).Text    '上移前一个元素的值
                    .Items(vIndex - 1).Text = vText         '将被选中的元素上移前一个位置
                    .Items(vIndex).Selected = False    '设置索引值为vIndex的项为取消选择
                    .Items(vIndex - 1).Selected = True     '设置索引值为vIndex-1的项为选中
                End If
            End If
        End With

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim vIndex As Integer, vText As String
        With L1
            If .SelectedItems.Count > 0 Then
                vIndex = .SelectedItems(0).Index    '获得被选中的元素索引号
                ' This is the mirror of the move-up check and keeps vIndex + 1 inside the list.
                If vIndex < .Items.Count - 1 Then   '如果不是最后一项，才执行
                    vText = .SelectedItems(0).Text  '获得被选中的元素的值
                    .SelectedItems(0).Text = .Items(vIndex + 1).Text    '上移后一个元素的值
                    .Items(vIndex + 1).Text = vText         '将被选中的元素下移一个位置
                    .Items(vIndex).Selected = False    '设置索引值为vIndex的项为取消选择
                    .Items(vIndex + 1).Selected = True     '设置索引值为vIndex+1的项为选中
                End If
            End If
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        L1.Sorting = Windows.Forms.SortOrder.Ascending
        L1.Sort()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        L1.Sorting = Windows.Forms.SortOrder.Descending
        L1.Sort()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim vActiveSheetName As String, vindex As Integer, vText As String
        ' On any Excel error, control jumps to std, which turns screen updating back on and shows
        ' the message. It skips reactivating the earlier sheet and closing the form.
        On Error GoTo std
        xlApp.ScreenUpdating = False    '关闭屏幕刷新
        vActiveSheetName = xlApp.ActiveSheet.name '取所激活工作表，执行排序完后，再激活
        With L1
            For vindex = 0 To .Items.Count - 1      '遍历列表框的所有值
                vText = .Items(vindex).Text         '取列表框当前值
                ' Sheets are 1-based and list items are 0-based, so each pass puts the named sheet
                ' at position vindex+1. For example, with workbook [A,B,C] and list [C,A,B], the
                ' first pass gives [C,A,B] and the later passes change nothing.
                xlApp.ActiveWorkbook.Sheets(vText).Move(xlApp.ActiveWorkbook.Sheets(vindex + 1)) '移动工作表
            Next vindex
        End With

        xlApp.Sheets(vActiveSheetName).Activate   '重新激活排序前的工作表
        xlApp.ScreenUpdating = True     '打开屏幕刷新

        ' The form closes after applying only when this setting is True, and True is the default.
        If mGetSetting("参数设置_窗体自动关闭", True) = True Then Me.Close()
        Exit Sub
std:
        xlApp.ScreenUpdating = True     '打开屏幕刷新
        Msgboxa(Err.Description, 1)
    End Sub

    Private Sub L1_DoubleClick(sender As Object, e As EventArgs) Handles L1.DoubleClick
        Dim vText As String
        With L1
            ' A sheet is activated only when exactly one item is selected. The item text must
            ' match an existing sheet name for the lookup to succeed.
            If .SelectedItems.Count <> 1 Then Exit Sub
            vText = .SelectedItems(0).Text  '获得被选中的元素的值
            xlApp.Sheets(vText).activate    '激活工作表
        End With

    End Sub

    Private Sub L1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles L1.SelectedIndexChanged

    End Sub
End Class
