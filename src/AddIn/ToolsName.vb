''' <summary>The tools by name: RunTool calls the Sub whose name is the tool's name.</summary>
Public Class ToolsName
    Public Sub 合并单元格跨页显示()
        Call New ToolMoudle().m合并单元格跨页显示()
    End Sub
    Public Sub 批量合并相同单元格()
        Call New ToolMoudle().m批量合并相同单元格()
    End Sub
    Public Sub 批量拆分单元格()
        Call New ToolMoudle().m批量拆分单元格()
    End Sub
    Public Sub 批量合并空单元格()
        Call New ToolMoudle().m批量合并空单元格()
    End Sub
    Public Sub 选取数字格式相同的单元格()
        Call New ToolMoudle().m选取数字格式相同的单元格()
    End Sub
    Public Sub 删除不可见字符()
        Call New ToolMoudle().m删除不可见字符()
    End Sub
    Public Sub 删除单元格中重复内容()
        Call New ToolMoudle().m删除单元格中重复内容()
    End Sub
    Public Sub 删除未选定的工作表()
        Call New ToolMoudle().m删除未选定的工作表()
    End Sub
    Public Sub 快速删除选定范围中的对象()
        Call New ToolMoudle().m快速删除选定范围中的对象()
    End Sub
    Public Sub 插入表格到多个工作薄中()
        Call New ToolMoudle().m插入表格到多个工作薄中()
    End Sub
    Public Sub 导出选区为Txt()
        Call New ToolMoudle().m导出选区为Txt()
    End Sub
    Public Sub 导出选区为图片()
        Call New ToolMoudle().m导出选区为图片()
    End Sub
    Public Sub 导出选定工作表为工作薄()
        Call New ToolMoudle().m导出选定工作表为工作薄()
    End Sub
    Public Sub 导出选区为单独工作薄()
        Call New ToolMoudle().m导出选区为单独工作薄()
    End Sub
    Public Sub 批量导出表格中图片()
        Call New ToolMoudle().m批量导出表格中图片()
    End Sub
    Public Sub 保存剪贴板为图片()
        Call New ToolMoudle().m保存剪贴板为图片()
    End Sub
    Public Sub 查看其他工作表相同位置内容()
        Call New ToolMoudle().m查看其他工作表相同位置内容()
    End Sub
    Public Sub 二维表转一维表()
        Call New ToolMoudle().m二维表转一维表()
    End Sub
    Public Sub 计算单元格中表达式()
        Call New ToolMoudle().m计算单元格中表达式()
    End Sub
    Public Sub 统计单元格内容出现次数()
        Call New ToolMoudle().m统计单元格内容出现次数()
    End Sub
    Public Sub 根据小计快速生成汇总公式()
        Call New ToolMoudle().m根据小计快速生成汇总公式()
    End Sub
    Public Sub 颜色计数与求和()
        Call New ToolMoudle().m颜色计数与求和()
    End Sub
    Public Sub 设置ABC填充序列()
        Call New ToolMoudle().m设置ABC填充序列()
    End Sub
    Public Sub 单元格格式转成普通文本()
        Call New ToolMoudle().m单元格格式转成普通文本()
    End Sub
    Public Sub 数字格式转为文本格式()
        Call New ToolMoudle().m数字格式转为文本格式()
    End Sub
    Public Sub 文本格式转为数字格式()
        Call New ToolMoudle().m文本格式转为数字格式()
    End Sub
    Public Sub 统一成标准日期格式()
        Call New ToolMoudle().m统一成标准日期格式()
    End Sub
    Public Sub 英文拼写检查()
        Call New ToolMoudle().m英文拼写检查()
    End Sub
    Public Sub 自动筛选()
        Call New ToolMoudle().m自动筛选()
    End Sub
    Public Sub 提取单元格中超链接()
        Call New ToolMoudle().m提取单元格中超链接()
    End Sub
    Public Sub 根据单元格内容添加超链接()
        Call New ToolMoudle().m根据单元格内容添加超链接()
    End Sub
    Public Sub 批量转换成超链接()
        Call New ToolMoudle().m批量转换成超链接()
    End Sub
    Public Sub 批量下载链接()
        Call New ToolMoudle().m批量下载链接()
    End Sub
    Public Sub 快速设置打印格式()
        Call New ToolMoudle().m快速设置打印格式()
    End Sub
    Public Sub 为公式单元格添加批注()
        Call New ToolMoudle().m为公式单元格添加批注()
    End Sub
    Public Sub 导出表格中所有批注()
        Call New ToolMoudle().m导出表格中所有批注()
    End Sub
    Public Sub 批注转单元格内容()
        Call New ToolMoudle().m批注转单元格内容()
    End Sub
    Public Sub 添加指定内容到批注中()
        Call New ToolMoudle().m添加指定内容到批注中()
    End Sub
    Public Sub 筛选有批注的单元格()
        Call New ToolMoudle().m筛选有批注的单元格()
    End Sub
    Public Sub 去重复筛选()
        Call New ToolMoudle().m去重复筛选()
    End Sub
    Public Sub 撤消工具修改()
        xlApp.Run("Excel工具.xla!GetXmlRng")
    End Sub
    Public Sub 快速选择到最上一行()
        xlApp.Range(xlApp.Selection, xlApp.Cells(1, xlApp.ActiveCell.Column)).Select()
    End Sub
    Public Sub 快速选择到最后一行()
        Dim mMaxR As Long = mNewShare.GetMaxR()
        If mMaxR < xlApp.ActiveCell.Row Then mMaxR = xlApp.ActiveCell.Row
        xlApp.Range(xlApp.Selection, xlApp.Cells(mMaxR, xlApp.ActiveCell.Column)).Select()
    End Sub
    Public Sub 快速选择整行()
        Dim mMaxC As Integer = mNewShare.GetMaxC()
        If mMaxC < 1 Then mMaxC = 1
        xlApp.Range(xlApp.Cells(xlApp.ActiveCell.Row, 1), xlApp.Cells(xlApp.ActiveCell.Row, mMaxC)).Select()
    End Sub
    ''' <summary>The registration prompt shown once the trial has passed.</summary>
    Public Sub ShowAmountForm(Optional ByVal RecordCode As String = "")
        Dim mForm As New 注册
        mForm.RecordCode.Text = RecordCode
        mForm.ShowDialog()
    End Sub
End Class
