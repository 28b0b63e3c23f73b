''' <summary>The tools by name: RunTool calls the Sub whose name is the tool's name.</summary>
Public Class ToolsName
    ''' <summary>
    ''' Each Sub from here to 去重复筛选 makes a new ToolMoudle and calls its method of the same name
    ''' with an m prefix, so the work is done there and no ToolMoudle object is kept between runs.
    ''' RunTool finds these Subs by name, so renaming one changes the tool name that must be passed
    ''' to RunTool.
    ''' </summary>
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
    ''' <summary>
    ''' From here to 公式批量转换相对绝对引用, each Sub opens a new instance of the Excel工具 form of the same
    ''' name with Show, which is modeless. The Sub returns at once, the work happens in the form's
    ''' own handlers, and running the tool again opens a second copy instead of reusing the first.
    ''' </summary>
    Public Sub 根据模板批量生成表格()
        Dim mForm As New Global.Excel工具.根据模板批量生成表格
        mForm.Show()
    End Sub
    Public Sub 多表格分别合并()
        Dim mForm As New Global.Excel工具.多表格分别合并
        mForm.Show()
    End Sub
    Public Sub 检查单元格字数()
        Dim mForm As New Global.Excel工具.检查单元格字数
        mForm.Show()
    End Sub
    Public Sub 一键生成工资条()
        Dim mForm As New Global.Excel工具.一键生成工资条
        mForm.Show()
    End Sub
    Public Sub 生成随机数()
        Dim mForm As New Global.Excel工具.生成随机数
        mForm.Show()
    End Sub
    Public Sub 插入间隔空行()
        Dim mForm As New Global.Excel工具.插入间隔空行
        mForm.Show()
    End Sub
    Public Sub 相同格式表格汇总()
        Dim mForm As New Global.Excel工具.相同格式表格汇总
        mForm.Show()
    End Sub
    Public Sub 隔行标色()
        Dim mForm As New Global.Excel工具.隔行标色
        mForm.Show()
    End Sub
    Public Sub 颜色筛选()
        Dim mForm As New Global.Excel工具.颜色筛选
        mForm.Show()
    End Sub
    Public Sub 双面打印()
        Dim mForm As New Global.Excel工具.双面打印
        mForm.Show()
    End Sub
    Public Sub 快速查找()
        Dim mForm As New Global.Excel工具.快速查找
        mForm.Show()
    End Sub
    Public Sub 快速跳转()
        Dim mForm As New Global.Excel工具.快速跳转
        mForm.Show()
    End Sub
    Public Sub 批量替换()
        Dim mForm As New Global.Excel工具.批量替换
        mForm.Show()
    End Sub
    Public Sub 美化表格()
        Dim mForm As New Global.Excel工具.美化表格
        mForm.Show()
    End Sub
    Public Sub 表格合并()
        Dim mForm As New Global.Excel工具.表格合并
        mForm.Show()
    End Sub
    Public Sub 间隔标色()
        Dim mForm As New Global.Excel工具.间隔标色
        mForm.Show()
    End Sub
    Public Sub 多功能筛选()
        Dim mForm As New Global.Excel工具.多功能筛选
        mForm.Show()
    End Sub
    Public Sub 工作表对比()
        Dim mForm As New Global.Excel工具.工作表对比
        mForm.Show()
    End Sub
    Public Sub 工作表排序()
        Dim mForm As New Global.Excel工具.工作表排序
        mForm.Show()
    End Sub
    Public Sub 拆分成多行()
        Dim mForm As New Global.Excel工具.拆分成多行
        mForm.Show()
    End Sub
    Public Sub 单元格分列()
        Dim mForm As New Global.Excel工具.单元格分列
        mForm.Show()
    End Sub
    Public Sub 批量复制图形()
        Dim mForm As New Global.Excel工具.批量复制图形
        mForm.Show()
    End Sub
    Public Sub 插入斜线表头()
        Dim mForm As New Global.Excel工具.插入斜线表头
        mForm.Show()
    End Sub
    Public Sub 智能文本处理()
        Dim mForm As New Global.Excel工具.智能文本处理
        mForm.Show()
    End Sub
    Public Sub 统一加减乘除()
        Dim mForm As New Global.Excel工具.统一加减乘除
        mForm.Show()
    End Sub
    Public Sub 获取文件名称列表()
        Dim mForm As New Global.Excel工具.获取文件名称列表
        mForm.Show()
    End Sub
    Public Sub 列出缺失的数()
        Dim mForm As New Global.Excel工具.列出缺失的数
        mForm.Show()
    End Sub
    Public Sub 显示隐藏工作薄()
        Dim mForm As New Global.Excel工具.显示隐藏工作薄
        mForm.Show()
    End Sub
    Public Sub 选取间隔行或列()
        Dim mForm As New Global.Excel工具.选取间隔行或列
        mForm.Show()
    End Sub
    Public Sub 高亮显示关键字()
        Dim mForm As New Global.Excel工具.高亮显示关键字
        mForm.Show()
    End Sub
    Public Sub 显示隐藏工作表()
        Dim mForm As New Global.Excel工具.显示隐藏工作表
        mForm.Show()
    End Sub
    Public Sub 多功能数据统计()
        Dim mForm As New Global.Excel工具.多功能数据统计
        mForm.Show()
    End Sub
    Public Sub 多功能文本处理()
        Dim mForm As New Global.Excel工具.多功能文本处理
        mForm.Show()
    End Sub
    Public Sub 快速插入云线图()
        Dim mForm As New Global.Excel工具.快速插入云线图
        mForm.Show()
    End Sub
    Public Sub 批量插入分页符()
        Dim mForm As New Global.Excel工具.批量插入分页符
        mForm.Show()
    End Sub
    Public Sub 批量插入勾和叉()
        Dim mForm As New Global.Excel工具.批量插入勾和叉
        mForm.Show()
    End Sub
    Public Sub 批量插入复选框()
        Dim mForm As New Global.Excel工具.批量插入复选框
        mForm.Show()
    End Sub
    Public Sub 批量新建工作表()
        Dim mForm As New Global.Excel工具.批量新建工作表
        mForm.Show()
    End Sub
    Public Sub 二维表转一维表()
        Dim mForm As New Global.Excel工具.二维表转一维表
        mForm.Show()
    End Sub
    Public Sub 数据查询之高级Vlookup()
        Dim mForm As New Global.Excel工具.数据查询之高级Vlookup
        mForm.Show()
    End Sub
    Public Sub 快速录入已有内容()
        Dim mForm As New Global.Excel工具.快速录入已有内容
        mForm.Show()
    End Sub
    Public Sub 批量转换表格格式()
        Dim mForm As New Global.Excel工具.批量转换表格格式
        mForm.Show()
    End Sub
    Public Sub 按条件选取单元格()
        Dim mForm As New Global.Excel工具.按条件选取单元格
        mForm.Show()
    End Sub
    Public Sub 数据快速分类汇总()
        Dim mForm As New Global.Excel工具.数据快速分类汇总
        mForm.Show()
    End Sub
    Public Sub 根据内容提取文件()
        Dim mForm As New Global.Excel工具.根据内容提取文件
        mForm.Show()
    End Sub
    Public Sub 精确调整行高列宽()
        Dim mForm As New Global.Excel工具.精确调整行高列宽
        mForm.Show()
    End Sub
    Public Sub 快速录入多级内容()
        Dim mForm As New Global.Excel工具.快速录入多级内容
        mForm.Show()
    End Sub
    Public Sub 合并单元格分类统计()
        Dim mForm As New Global.Excel工具.合并单元格分类统计
        mForm.Show()
    End Sub
    Public Sub 快速设置单元格格式()
        Dim mForm As New Global.Excel工具.快速设置单元格格式
        mForm.Show()
    End Sub
    Public Sub 正则表达式查找替换()
        Dim mForm As New Global.Excel工具.正则表达式查找替换
        mForm.Show()
    End Sub
    Public Sub 相同单元格分类合并()
        Dim mForm As New Global.Excel工具.相同单元格分类合并
        mForm.Show()
    End Sub
    Public Sub 列与列之间数据对比()
        Dim mForm As New Global.Excel工具.列与列之间数据对比
        mForm.Show()
    End Sub
    Public Sub 快速给单元格内容分类()
        Dim mForm As New Global.Excel工具.快速给单元格内容分类
        mForm.Show()
    End Sub
    Public Sub 根据单元格内容批量插入图片()
        Dim mForm As New Global.Excel工具.根据单元格内容批量插入图片
        mForm.Show()
    End Sub
    Public Sub 计算多表格相同单元格()
        Dim mForm As New Global.Excel工具.计算多表格相同单元格
        mForm.Show()
    End Sub
    Public Sub 限制或标记重复单元格()
        Dim mForm As New Global.Excel工具.限制或标记重复单元格
        mForm.Show()
    End Sub
    Public Sub 应用页面设置到其他表()
        Dim mForm As New Global.Excel工具.应用页面设置到其他表
        mForm.Show()
    End Sub
    Public Sub 表格按列重新组合成新表()
        Dim mForm As New Global.Excel工具.表格按列重新组合成新表
        mForm.Show()
    End Sub
    Public Sub 对比单元格内容和文件名称()
        Dim mForm As New Global.Excel工具.对比单元格内容和文件名称
        mForm.Show()
    End Sub
    Public Sub 导入其他表格内容到当前表()
        Dim mForm As New Global.Excel工具.导入其他表格内容到当前表
        mForm.Show()
    End Sub
    Public Sub 公式批量转换相对绝对引用()
        Dim mForm As New Global.Excel工具.公式批量转换相对绝对引用
        mForm.Show()
    End Sub
    Public Sub 重新打开当前表格()
        Dim mBook As Object = xlApp.ActiveWorkbook
        ' A workbook that was never saved has an empty Path and nothing on disk to reopen.
        If mBook.Path = "" Then
            Msgboxa("当前表格还没有保存过，无法重新打开", 1)
            Exit Sub
        End If
        ' FullName is read before Close because the workbook object cannot be used once closed.
        ' Close(False) discards unsaved edits, so the reopened copy is the last saved one.
        Dim mPath As String = mBook.FullName
        mBook.Close(False)
        xlApp.Workbooks.Open(mPath)
    End Sub
    Public Sub 关闭其他表格()
        Dim mActive As Object = xlApp.ActiveWorkbook
        For Each mBook As Object In xlApp.Workbooks
            ' Close is called without SaveChanges, so Excel itself asks about each other workbook
            ' that has unsaved changes; the active workbook is compared by reference and left
            ' open.
            If Not mBook Is mActive Then mBook.Close()
        Next
    End Sub
    Public Sub 显示隐藏侧边标签()
        ' The stored flag is flipped before 显示标签 runs; a missing setting counts as False, so the
        ' first call stores True.
        mSaveSetting("显示侧边标签", Not CBool(mGetSetting("显示侧边标签", False)))
        显示标签()
    End Sub
    Public Sub 打开当前表格所在文件夹()
        If xlApp.ActiveWorkbook.Path = "" Then
            Msgboxa("当前表格还没有保存过", 1)
        Else
            OpenFolder(xlApp.ActiveWorkbook.Path)
        End If
    End Sub
    Public Sub 打开工具文件夹()
        OpenFolder(GetToolsPath())
    End Sub
    Public Sub 打开备份文件夹()
        OpenFolder(GetBackupPath())
    End Sub
    Public Sub 打开Excel启动文件夹()
        OpenFolder(xlApp.StartupPath)
    End Sub
    Public Sub 打开自己工具文件夹()
        ' myTool is appended directly to GetToolsPath(), so that path must end with a separator.
        ' Dir with vbDirectory returns an empty string when the folder is missing, and only then
        ' is the folder created.
        If Dir(GetToolsPath() & "myTool", vbDirectory) = "" Then MkDir(GetToolsPath() & "myTool")
        OpenFolder(GetToolsPath() & "myTool")
    End Sub
    Public Sub 添加当前表格所在文件夹为常用()
        If xlApp.ActiveWorkbook.Path = "" Then
            Msgboxa("当前表格还没有保存过", 1)
            Exit Sub
        End If
        ' Folders are stored under Excel工具_常用文件夹 and sysMenu-0 is invalidated; files are stored
        ' under Excel工具_常用文件 and sysMenu-1 is invalidated, so each registry list is paired with
        ' one ribbon id.
        AddTextToRegistry("Excel工具_常用文件夹", xlApp.ActiveWorkbook.Path)
        InvalidateButton("sysMenu-0")
        Msgboxa("已添加到常用文件夹", 1)
    End Sub
    Public Sub 添加常用文件夹()
        Dim mPath As String = getFolderPath("请选择要添加为常用的文件夹")
        ' An empty path from getFolderPath ends the Sub without changing the list.
        If mPath = "" Then Exit Sub
        AddTextToRegistry("Excel工具_常用文件夹", mPath)
        InvalidateButton("sysMenu-0")
        Msgboxa("已添加到常用文件夹", 1)
    End Sub
    Public Sub 添加当前表格为常用()
        If xlApp.ActiveWorkbook.Path = "" Then
            Msgboxa("当前表格还没有保存过", 1)
            Exit Sub
        End If
        AddTextToRegistry("Excel工具_常用文件", xlApp.ActiveWorkbook.FullName)
        InvalidateButton("sysMenu-1")
        Msgboxa("已添加到常用文件", 1)
    End Sub
    Public Sub 添加常用文件()
        Dim mFiles As Object = getFilePath("请选择要添加为常用的表格")
        ' Only an array result is used. Each element is stored as text, so choosing three
        ' workbooks adds three entries but invalidates sysMenu-1 and shows the message once.
        If Not IsArray(mFiles) Then Exit Sub
        For Each mFile As Object In mFiles
            AddTextToRegistry("Excel工具_常用文件", mFile.ToString())
        Next
        InvalidateButton("sysMenu-1")
        Msgboxa("已添加到常用文件", 1)
    End Sub
    Public Sub 刷新菜单()
        Call New ExcelToolRibbon().Invalidate()
        Msgboxa("菜单已刷新", 1)
    End Sub
    Public Sub 查看添加自己工具的方法()
        MsgBox("1、把自己的 xla 工具放入工具目录的 myTool 文件夹（可建子文件夹分组）" & vbLf & _
               "2、xla 中与文件同名的宏是工具的入口" & vbLf & _
               "3、点击【刷新菜单】后，在【自己的工具】菜单中即可看到并运行", vbInformation, mTilte)
    End Sub
    Public Sub 清空最近使用()
        ' RecentUseBook is the key that Application_WorkbookOpen appends to, so the list starts
        ' empty and refills as saved workbooks are opened; sysMenu-4 is invalidated to show the
        ' change.
        mSaveSetting("RecentUseBook", "")
        InvalidateButton("sysMenu-4")
        Msgboxa("最近使用文件已清空", 1)
    End Sub
    Public Sub 最近使用工具列表()
        Dim mList As String = mGetSetting("RecentUse_ToolName", "")
        If mList = "" Then
            Msgboxa("还没有最近使用的工具", 1)
            Exit Sub
        End If
        Dim mTools() As String = Split(mList, vbLf)
        ' The stored list is separated by vbLf and reversed before ShowToolMenu, so the last
        ' stored name comes first: A, B, C is shown as C, B, A.
        Array.Reverse(mTools)
        ShowToolMenu(Join(mTools, vbLf))
    End Sub
    Public Sub 备份打开的表格()
        Dim mPath As String = GetBackupPath()
        ' An empty backup path stops the backup before anything is copied.
        If mPath = "" Then Exit Sub
        Dim n As Integer
        For Each mBook As Object In xlApp.Workbooks
            ' Only workbooks with a Path are copied and counted. Each copy is named with a
            ' 14-digit yyyyMMddHHmmss stamp, an underscore and the original name, and SaveCopyAs
            ' leaves the open workbook and its own path unchanged.
            If mBook.Path <> "" Then
                mBook.SaveCopyAs(mPath & "\" & Format(Now, "yyyyMMddHHmmss") & "_" & mBook.Name)
                n = n + 1
            End If
        Next
        Msgboxa("已备份" & n & "个表格到" & mPath, 1)
    End Sub
    Public Sub 智能加边框()
        Dim mRng As Object = mNewShare.GetSelectToRng()
        If mRng Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If
        ' Borders(7) is the left edge (xlEdgeLeft) and LineStyle 1 is xlContinuous. When that edge
        ' is already a continuous line, every border is cleared to -4142 (xlLineStyleNone);
        ' otherwise every border is set continuous, so repeated calls toggle. Only the left edge
        ' decides: a range with only bottom lines gets full borders.
        If mRng.Borders(7).LineStyle = 1 Then
            mRng.Borders.LineStyle = -4142
        Else
            mRng.Borders.LineStyle = 1
        End If
    End Sub
    Public Sub 护眼模式()
        HighlightIsShow = Not HighlightIsShow
        ' SetHighlightColor runs before 显示高亮, which colours the new bars from mHighlightColor.
        ' 显示高亮 always removes the old bars and rebuilds them only while the flag is on.
        SetHighlightColor()
        显示高亮()
        Msgboxa(IIf(HighlightIsShow, "护眼模式已打开", "护眼模式已关闭"), 1)
    End Sub
    Public Sub 表格置顶()
        MakeTop = Not MakeTop
        ' Control.FromHandle returns a Control only for a window that Windows Forms created in
        ' this process. TopMost is therefore set only when Excel's window is such a Form;
        ' otherwise just MakeTop and the message change.
        Dim mWindow As Control = Control.FromHandle(New IntPtr(Globals.ThisAddIn.Application.Hwnd))
        If TypeOf mWindow Is Form Then CType(mWindow, Form).TopMost = MakeTop
        Msgboxa(IIf(MakeTop, "表格已置顶", "已取消置顶"), 1)
    End Sub
    Public Sub 复制单元格内容为纯文本()
        Dim mRng As Object = mNewShare.GetSelectToRng()
        If mRng Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If
        Dim mLines As New List(Of String)
        ' Cells are joined with tabs and rows with CRLF, using Text, the displayed value. A 2x2
        ' block holding 1 and 2 over 3 and 4, formatted with two decimals, copies as 1.00 tab 2.00
        ' CRLF 3.00 tab 4.00.
        For Each mRow As Object In mRng.Rows
            Dim mCells As New List(Of String)
            For Each mCell As Object In mRow.Cells
                mCells.Add(mCell.Text)
            Next
            mLines.Add(Join(mCells.ToArray(), vbTab))
        Next
        CopyToClipbox(Join(mLines.ToArray(), vbCrLf))
        Msgboxa("已复制为纯文本", 1)
    End Sub
    Public Sub 复制筛选结果到新表()
        If Not xlApp.ActiveSheet.AutoFilterMode Then
            Msgboxa("当前表格没有筛选", 1)
            Exit Sub
        End If
        ' SpecialCells(12) is xlCellTypeVisible, the rows the filter leaves shown. The range is
        ' taken before Workbooks.Add because the new workbook becomes active, and
        ' xlApp.Range("A1") then refers to its sheet.
        Dim mRng As Object = mNewShare.GetUsedToRng().SpecialCells(12)
        xlApp.Workbooks.Add()
        mRng.Copy(xlApp.Range("A1"))
        Msgboxa("筛选结果已复制到新表", 1)
    End Sub
    Public Sub Word()
        ' Each of these Subs starts its program by file name with normal focus and returns at
        ' once, because Shell does not wait by default.
        Shell("winword.exe", AppWinStyle.NormalFocus)
    End Sub
    Public Sub PPT()
        Shell("powerpnt.exe", AppWinStyle.NormalFocus)
    End Sub
    Public Sub 计算器()
        Shell("calc.exe", AppWinStyle.NormalFocus)
    End Sub
    Public Sub 记事本()
        Shell("notepad.exe", AppWinStyle.NormalFocus)
    End Sub
    Public Sub 画图()
        Shell("mspaint.exe", AppWinStyle.NormalFocus)
    End Sub
    Public Sub Excel打开很慢的解决方法()
        MsgBox("Excel 打开很慢时可以：" & vbLf & "1、在【文件-选项-加载项】中停用不用的加载项；" & vbLf & _
               "2、在【文件-选项-高级】中勾选【禁用硬件图形加速】；" & vbLf & "3、清理 XLSTART 启动文件夹中不需要的文件。", vbInformation, mTilte)
        打开Excel启动文件夹()
    End Sub
    Public Sub 保存时不提示删除个人信息()
        ' RemovePersonalInformation belongs to the active workbook and is saved with it, so other
        ' workbooks are not affected.
        xlApp.ActiveWorkbook.RemovePersonalInformation = False
        Msgboxa("当前表格保存时将不再提示删除个人信息", 1)
    End Sub
    Public Sub 表格未保存数据丢失()
        ' The folder is built from the LOCALAPPDATA environment variable, shown in the message and
        ' then opened.
        Dim mPath As String = Environ("LOCALAPPDATA") & "\Microsoft\Office\UnsavedFiles"
        MsgBox("未保存的表格可能在下面的文件夹中找到：" & vbLf & mPath, vbInformation, mTilte)
        OpenFolder(mPath)
    End Sub
    Public Sub 搜索工具()
        ' The forms from here to 关于 open modelessly, while ShowAmountForm below uses ShowDialog
        ' instead.
        Dim mForm As New a_搜索工具
        mForm.Show()
    End Sub
    Public Sub 常用工具排序()
        Dim mForm As New a_常用工具排序
        mForm.Show()
    End Sub
    Public Sub 快捷键()
        Dim mForm As New a_快捷键
        mForm.Show()
    End Sub
    Public Sub 右键菜单管理()
        Dim mForm As New a_右键菜单管理
        mForm.Show()
    End Sub
    Public Sub 帮助()
        Dim mForm As New help
        mForm.Show()
    End Sub
    Public Sub 关于()
        Dim mForm As New a_关于
        mForm.Show()
    End Sub
    Public Sub 撤消工具修改()
        ' The undo goes through Application.Run to GetXmlRng by its workbook-qualified name. That
        ' macro returns at once when no copy is kept; otherwise it puts back each area that
        ' SaveToXmlRng stored and clears the address, so a second undo does nothing.
        xlApp.Run("Excel工具.xla!GetXmlRng")
    End Sub
    Public Sub 快速选择到最上一行()
        ' Range(Selection, cell) takes the smallest block holding both, so with C5:D6 selected and
        ' C5 active the result is C1:D6.
        xlApp.Range(xlApp.Selection, xlApp.Cells(1, xlApp.ActiveCell.Column)).Select()
    End Sub
    Public Sub 快速选择到最后一行()
        Dim mMaxR As Long = mNewShare.GetMaxR()
        ' The last row is raised to the active row so the block never grows upward. With data
        ' ending at row 30 and the cursor on row 50, the selection stays on row 50.
        If mMaxR < xlApp.ActiveCell.Row Then mMaxR = xlApp.ActiveCell.Row
        xlApp.Range(xlApp.Selection, xlApp.Cells(mMaxR, xlApp.ActiveCell.Column)).Select()
    End Sub
    Public Sub 快速选择整行()
        Dim mMaxC As Integer = mNewShare.GetMaxC()
        ' A GetMaxC result below 1 is raised to 1 so the range covers at least column A. Unlike
        ' the two Subs above, this replaces the selection with one row running from column A to
        ' the last column.
        If mMaxC < 1 Then mMaxC = 1
        xlApp.Range(xlApp.Cells(xlApp.ActiveCell.Row, 1), xlApp.Cells(xlApp.ActiveCell.Row, mMaxC)).Select()
    End Sub
    ''' <summary>The registration prompt shown once the trial has passed.</summary>
    Public Sub ShowAmountForm(Optional ByVal RecordCode As String = "")
        Dim mForm As New 注册
        ' The record code is filled into the read-only box before ShowDialog, which blocks until
        ' the registration form is closed.
        mForm.RecordCode.Text = RecordCode
        mForm.ShowDialog()
    End Sub
End Class
