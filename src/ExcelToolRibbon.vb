' Builds the add-in's Excel ribbon. Office calls these public callbacks by name from the embedded
' ExcelToolRibbon.xml, and most menus are dynamicMenus whose getContent callbacks return XML
' strings assembled through GetXML. Initialization fills GroupArr and two dictionaries from the
' embedded ToolList.ini resource, and fills UseToolDic from the saved "UseToolName" setting. The
' content, label, image and action callbacks then read those shared structures, so Initialization
' must run first, from ExcelRibbonLoad or Invalidate. Controls carry their data either in the tag
' or in a numeric suffix of the id, which GetIndex recovers. Favourite and recent lists are stored
' in settings as newline-separated text.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Resources
Imports Office = Microsoft.Office.Core
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports stdole
Imports System.Collections.Generic

''' <summary>
''' COM-visible so Office can instantiate it through IRibbonExtensibility and reach the callback
''' methods by the names written in the ribbon XML.
''' </summary>
<ComVisible(True)> _
Public Class ExcelToolRibbon
    Implements Office.IRibbonExtensibility
    ''' <summary>
    ''' Group captions indexed by menu number; slot 0 is empty so that ids "menu1".."menu12" map
    ''' straight to positions 1..12.
    ''' </summary>
    Dim GroupArr As String()
    ''' <summary>
    ''' Set in ExcelRibbonLoad; it stays Nothing until Office has loaded the ribbon, which is why
    ''' Invalidate checks it before use.
    ''' </summary>
    Public Shared ExvelRibbonUI As Microsoft.Office.Core.IRibbonUI
    ''' <summary>
    ''' Maps a tool's third ToolList field to a five-element array of its fields; see
    ''' GetToolListToDic for the order.
    ''' </summary>
    Public Shared ToolListDic As Object
    ''' <summary>
    ''' Maps 1-based integer keys to the user's chosen tool entries; the ribbon buttons "button1",
    ''' "button2"… read their entry by the number in their id.
    ''' </summary>
    Public Shared UseToolDic As Object
    ''' <summary>
    ''' Maps each first ToolList field to a newline-joined list of tool keys, in file order;
    ''' getContent reads it to list one group.
    ''' </summary>
    Dim ToolGroupDic As Object
    Dim ToolPath As String
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Office calls this once per ribbon id; the same embedded XML is returned regardless of
    ''' ribbonID.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Office.IRibbonExtensibility.GetCustomUI
        Return GetResourceText("Excel工具.ExcelToolRibbon.xml")
    End Function
    ''' <summary>
    ''' Dictionaries are built before the ribbon reference is stored, so callbacks that fire after
    ''' load find them ready.
    ''' </summary>
    Public Sub ExcelRibbonLoad(ByVal ribbonUI As Office.IRibbonUI)
        Initialization()
        ExvelRibbonUI = ribbonUI
    End Sub
    ''' <summary>
    ''' Every control using this callback is disabled while xmlAddress is empty.
    ''' </summary>
    Public Function ExcelButton_getEnabled(ByVal control As Office.IRibbonControl)
        If xmlAddress = "" Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' The control id ends in the group number, for example "menu3" gives 3, which selects that
    ''' group's tool list.
    ''' </summary>
    Public Function ExcelMenu_getContent(ByVal control As Office.IRibbonControl)
        Dim mindex As Byte = GetIndex(control, "menu")
        Return getContent(mindex)
    End Function
    Public Function checkBoxgetPressed(ByVal control As Office.IRibbonControl)
        Return mGetSetting("快捷工具栏-显示", False)
    End Function

    ''' <summary>
    ''' Persists the checkbox state before AddBar runs, so AddBar can read the new value.
    ''' </summary>
    Public Sub CheckBox1_Click(ByVal control As Office.IRibbonControl, ByVal pressed As Boolean)
        mSaveSetting("快捷工具栏-显示", pressed)
        Globals.ThisAddIn.AddBar()
    End Sub
    Public Function GetRecentList_getContent(ByVal control As Office.IRibbonControl)
        Return GetRecent_Content()
    End Function
#Region "动态菜单内容"
    Public Function GetFolderList_getContent(ByVal control As Office.IRibbonControl)
        Return GetFolderList_Content()
    End Function
    Public Function GetFileList_getContent(ByVal control As Office.IRibbonControl)
        Return GetFileList_Content()
    End Function
    Public Function GetFunctionList_getContent(ByVal control As Office.IRibbonControl)
        Return GetFunctionList_Content()
    End Function
    Public Function GetFavList_getContent(ByVal control As Office.IRibbonControl)
        Return GetFavList_Content()
    End Function
    Public Function GetOtherList_getContent(ByVal control As Office.IRibbonControl)
        Return GetOtherList_Content()
    End Function
    Public Function GetRecentFileList_getContent(ByVal control As Office.IRibbonControl)
        ' The argument is not consulted by GetRecentFileList_Content, which reads its list from
        ' settings.
        Return GetRecentFileList_Content("")
    End Function
    ''' <summary>
    ''' Folder entries in the "my tools" menu carry a path ending in "\" as their tag; those open
    ''' that subfolder, and any other tag lists the root myTool folder.
    ''' </summary>
    Public Function GetMyList_getContent(ByVal control As Office.IRibbonControl)
        If control.Tag Like "*\" Then
            Return GetMyList_Content(control.Tag)
        Else
            Return GetMyList_Content("")
        End If
    End Function

    ''' <summary>
    ''' The top-level book menu is tagged "表格 导航" and lists open workbooks; each workbook submenu is
    ''' tagged with its workbook name and lists its sheets. On any error Office receives Nothing.
    ''' </summary>
    Public Function GetBookList_getContent(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        If control.Tag <> "表格 导航" Then
            Return GetBookList_Content(control.Tag)
        Else
            Return GetBookList_Content("")
        End If
        Exit Function
err:
    End Function
    Public Function GetToolsMenu_getContent(ByVal control As Office.IRibbonControl)
        Return GetToolsMenu_Content(0)
    End Function
#End Region
    ''' <summary>
    ''' Values go into single-quoted attributes; label, supertip, tag and title are escaped, so they
    ''' may hold an apostrophe, "&lt;" or "&amp;". An empty argument omits its attribute, except title,
    ''' where "-" omits it and "" writes an empty title.
    ''' </summary>
    Function GetXML(ByVal mType As String, ByVal ID As String, Optional ByVal label As String = "", Optional ByVal onAction As String = "", Optional ByVal supertip As String = "", Optional ByVal imageMso As String = "", Optional ByVal tag As String = "", Optional ByVal getImage As String = "", Optional ByVal enabled As String = "", Optional ByVal getContent As String = "", Optional ByVal title As String = "-") As String
        ' If ID contains "=", it is taken as a ready-made attribute string and replaces both the
        ' element name and the id attribute.
        Dim xml As String = "<"
        If InStr(ID, "=") = 0 Then
            xml = xml & mType & " id ='" & ID & "' "
        Else
            xml = xml & ID
        End If
        If label <> "" Then
            xml = xml & "label='" & XmlAttr(label) & "' "
        End If

        If onAction <> "" Then
            xml = xml & "onAction='" & onAction & "' "
        End If
        If supertip <> "" Then
            xml = xml & "supertip='" & XmlAttr(supertip) & "' "
        End If
        If imageMso <> "" Then
            xml = xml & "imageMso='" & imageMso & "' "
        End If
        If getImage <> "" Then
            xml = xml & "getImage='" & getImage & "' "
        End If
        If tag <> "" Then
            xml = xml & "tag='" & XmlAttr(tag) & "' "
        End If
        ' Any non-empty value disables the control; the text itself is ignored.
        If enabled <> "" Then
            xml = xml & "enabled='false' "
        End If
        If getContent <> "" Then
            xml = xml & "getContent='" & getContent & "' "
        End If
        If title <> "-" Then
            xml = xml & "title='" & XmlAttr(title) & "' "
        End If
        ' Trim drops the trailing space left by the last attribute before the tag is closed.
        xml = Trim(xml)
        ' Only an mType of exactly "menu" leaves the element open, and the caller must then append
        ' "</menu>"; callers that pass a trailing space, such as "menuSeparator ", get a
        ' self-closing tag.
        If mType = "menu" Then
            xml = xml & ">"
        Else
            xml = xml & "/>"
        End If
        Return xml
    End Function

    ''' <summary>
    ''' Only mIndex 0 produces the group list; any other index yields just the header separator
    ''' inside an empty menu.
    ''' </summary>
    Public Function GetToolsMenu_Content(Optional ByVal mIndex As Byte = 0) As String
        Dim nowDay, ToolChange, today As String
        nowDay = NewTime
        today = xlApp.WorksheetFunction.Text(Now, "yyyymmdd")
        ' When NewTime holds a positive value earlier than today's yyyymmdd text, ToolChange
        ' becomes "1". In getContent that value is passed as GetXML's enabled argument, which
        ' greys the buttons out.
        If Val(nowDay) > 0 And Val(nowDay) < today Then
            ToolChange = "1"
        End If
        Dim nDic, CKDic As Object
        Dim i As Integer
        Dim SortStr, Label, ToolName, GroupName, ToolStr, xml As String
        nDic = CreateObject("scripting.dictionary")
        GroupName = GroupArr(CInt(mIndex))
        ToolStr = ToolGroupDic(GroupName)
        xml = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "按Shift点击工具可添加到常用") & vbLf
        If mIndex = 0 Then
            ' Starts at 1 to skip the empty slot 0. Each group becomes a dynamicMenu whose id
            ' "menu" & i is decoded back by ExcelMenu_getContent. The tag is the group label,
            ' which getImage_Group treats as non-numeric and so gives the generic group icon.
            For i = 1 To UBound(GroupArr)
                Label = GroupArr(i)
                xml = xml & GetXML("dynamicMenu ", "menu" & i, i & " " & Label, , , , Label, "getImage_Group", , "ExcelMenu_getContent") & vbLf
                ' Separator captions are inserted after group 5 and group 10 to split the twelve
                ' groups into three blocks.
                If i = 5 Then
                    xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "按Ctrl点击查看工具帮助") & vbLf
                ElseIf i = 10 Then
                    xml = xml & GetXML("menuSeparator ", "menuSeparator3", , , , , , , , , "按Ctrl+Shfit 点击可设置快捷键") & vbLf
                End If
            Next
        End If

        xml = xml & "</menu>"
        Return xml
    End Function

#Region "动态创建内容"

    ''' <summary>
    ''' Builds one group's submenu. The group's tool keys come from ToolGroupDic, and each key's
    ''' field array comes from ToolListDic.
    ''' </summary>
    Public Function getContent(ByVal mIndex As Byte) As String
        Dim nowDay, ToolChange, today As String
        nowDay = NewTime
        today = xlApp.WorksheetFunction.Text(Now, "yyyymmdd")
        ' Same date comparison as in GetToolsMenu_Content; the resulting "1" disables every button
        ' this call emits.
        If Val(nowDay) > 0 And Val(nowDay) < today Then
            ToolChange = "1"
        End If
        Dim nDic, CKDic As Object
        Dim i As Integer
        Dim SortStr, Label, ToolName, GroupName, ToolStr, VBA, Content As String
        nDic = CreateObject("scripting.dictionary")
        GroupName = GroupArr(CInt(mIndex))
        ToolStr = ToolGroupDic(GroupName)
        ' Appended to each tool's tooltip to list the Ctrl, Shift and Ctrl+Shift click modifiers
        ' handled elsewhere.
        Label = "      -------------------      Ctrl      ：帮助      Shift     ：添加\删除常用      Ctrl+Shift：设快捷键"
        Content = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        If ToolStr <> "" Then
            Dim ToolStrArr() = Split(ToolStr, vbLf)
            For i = 0 To UBound(ToolStrArr)

                ToolName = ToolStrArr(i)
                CKDic = ToolListDic(ToolName)
                ' Element 2 (the fourth file field) acts as a nesting marker: "【" opens a submenu
                ' before the button and "】" closes it after the button.
                SortStr = CKDic(2)
                ToolStr = CKDic(3) & Label
                ' Element 4 (the second file field) is a subheading. A separator is written the
                ' first time each distinct value appears, tracked in nDic, so later tools sharing
                ' it fall under the same heading.
                VBA = CKDic(4)
                If nDic.exists(VBA) = False Then

                    nDic(VBA) = 0
                    Content = Content & GetXML("menuSeparator ", "menuSeparator" & i, , , , , , , , , VBA) & vbLf
                End If
                If SortStr = "【" Then
                    ' Passing "menu" with no trailing space leaves the element open; the matching
                    ' "</menu>" is written when a later tool's marker is "】".
                    Content = Content & GetXML("menu", "Groupmenu" & i, VBA, , , , , , , , "-") & vbLf

                End If
                ' Id suffixes come from the loop index, so they are unique within this menu. The
                ' tag is the tool key, which ExcelButton_getImage uses as the icon file name and
                ' ExcelButton_onAction passes on to runmacro.
                Content = Content & GetXML("button", "rxbtnDyna" & i, ToolName, "ExcelButton_onAction", ToolStr, , ToolName, "ExcelButton_getImage", ToolChange, , "-") & vbLf
                If SortStr = "】" Then
                    Content = Content & "</menu>" & vbLf
                End If

            Next
        End If

        Content = Content & "</menu>"
        Return Content
    End Function

#End Region

    Public Function GetRecent_Content() As String
        Dim recentTool As String = mGetSetting("RecentUse_ToolName", "")
        ' An empty string, rather than menu XML, is returned when nothing has been used yet.
        If recentTool = "" Then Return ""
        Dim SortStr, Label, ToolName, GroupName, ToolStr, xml As String
        Dim CKDic, ToolArr As Object
        Dim i As Integer
        xml = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("button ", "ClearRecentButton", "清空最近使用", "ClearRecent_onAction", , , "清空最近使用", "ExcelButton_getImage") & vbLf
        If mGetSetting("显示侧边标签", True) = True Then
            xml = xml & GetXML("button ", "SysButton0000", "显示\隐藏浮动工具栏", "SysButton_onAction", , , "显示隐藏侧边标签", , , , "-") & vbLf
        Else
            xml = xml & GetXML("button ", "SysButton0000", "显示\隐藏浮动工具栏", "SysButton_onAction", , , "显示隐藏侧边标签", , , , "-") & vbLf
        End If
        xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "调用最后一次使用工具请按F8") & vbLf
        If recentTool <> "" Then
            ToolArr = Split(recentTool, vbLf)
            ' Walks the stored list from its last line back to its first, so the last stored name
            ' appears at the top.
            For i = UBound(ToolArr) To 0 Step -1
                ToolName = ToolArr(i)

                CKDic = ToolListDic(ToolName)
                ' Names not found in ToolListDic come back from the dictionary as a non-array and
                ' are skipped, as is the placeholder name.
                If ToolName <> "还未添加常用" Then
                    If IsArray(CKDic) Then

                        SortStr = CKDic(2)
                        ToolStr = CKDic(3)
                        xml = xml & GetXML("button", "RecentButton" & i, ToolName, "ExcelButton_onAction", ToolStr, , ToolName, "ExcelButton_getImage", , , "-") & vbLf


                    End If
                End If
            Next
        End If

        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetBookList_Content(Optional ByVal BookName As String = "") As String
        Dim n As Integer
        Dim nowBook, nowSheetName, sheetName As String
        Dim wb, sht As Object
        ' The active workbook and sheet names are captured once, so the current items can be
        ' marked with "●" while listing.
        nowBook = xlApp.ActiveWorkbook.Name
        nowSheetName = xlApp.ActiveSheet.Name
        Dim xml As String
        xml = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("button ", "SysButton0000", "重新打开当前表格", "SysButton_onAction", "不保存修改，重新打开当前表格", , "重新打开当前表格", "ExcelButton_getImage", , , "-") & vbLf

        ' An empty BookName gives the workbook level: each workbook becomes a dynamicMenu tagged
        ' with its name, and that tag returns here through GetBookList_getContent to list its
        ' sheets.
        If BookName = "" Then
            xml = xml & GetXML("button ", "SysButton000", "关闭除当前以外的其他表格", "SysButton_onAction", , , "关闭其他表格", "ExcelButton_getImage", , , "-") & vbLf

            xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "当前打开的工作薄") & vbLf
            For Each wb In xlApp.Workbooks
                n = n + 1
                sheetName = wb.name
                If sheetName = nowBook Then
                    xml = xml & GetXML("dynamicMenu ", "SysButton" & n, "●  " & sheetName, , , , sheetName, "BookButton_getImage", , "GetBookList_getContent", "-") & vbLf

                Else

                    xml = xml & GetXML("dynamicMenu ", "SysButton" & n, sheetName, , , , sheetName, "BookButton_getImage", , "GetBookList_getContent", "-") & vbLf
                End If


            Next
        Else
            ' Sheet buttons are tagged "book|sheet"; ShtButton_onAction splits on "|" to activate
            ' them. A sheet is marked only when both its name and its book match the active ones.
            For Each sht In xlApp.Workbooks(BookName).Sheets
                n = n + 1
                sheetName = sht.name
                If nowSheetName = sheetName And BookName = nowBook Then
                    xml = xml & GetXML("button ", "SysButton" & n, "●  " & sheetName, "ShtButton_onAction", , , BookName & "|" & sheetName, "ExcelButton_getImage", , , "-") & vbLf

                Else

                    xml = xml & GetXML("button ", "SysButton" & n, sheetName, "ShtButton_onAction", , , BookName & "|" & sheetName, "ExcelButton_getImage", , , "-") & vbLf
                End If

            Next
        End If

        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetFolderList_Content() As String
        Dim MyFolderArr, UseFolder As String
        Dim i As Integer
        Dim Label, Folder As String
        Dim xml As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf

        xml = xml & GetXML("button ", "SysButton0000", "打开当前表格所在文件夹", "SysButton_onAction", , , "打开当前表格所在文件夹", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & "<menu id='menu001' label='工具文件夹' getImage='ExcelButton_getImage' tag='工具文件夹'  >" & vbLf
        xml = xml & GetXML("button ", "SysButton0001", "打开工具文件夹", "SysButton_onAction", , , "打开工具文件夹", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & GetXML("button ", "SysButton0002", "打开备份文件夹", "SysButton_onAction", , , "打开备份文件夹", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & GetXML("button ", "SysButton0003", "打开Excel启动文件夹", "SysButton_onAction", , , "打开Excel启动文件夹", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & "</menu>" & vbLf
        UseFolder = mGetSetting("Excel工具_常用文件夹", "")
        ' Favourite folders are stored newline-separated under this setting; OpenFolder_onAction
        ' deletes one on Shift-click and opens it otherwise.
        If UseFolder <> "" Then
            xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "常用文件夹-按Shfit点击删除") & vbLf
            Dim FolderArr = Split(UseFolder, vbLf)
            Dim nLabel As String
            ' Iterates in reverse so the last stored folder is listed first.
            For i = UBound(FolderArr) To 0 Step -1
                Folder = FolderArr(i)

                ' The label is the path's first two characters, then "> ", then getFileN's mode-0
                ' result for the path.
                nLabel = Left(Folder, 2) & "> " & getFileN(Folder, 0)

                xml = xml & GetXML("button", "rxbtnDyna" & i, nLabel, "OpenFolder_onAction", , "Folder", Folder, , , , "-") & vbLf
            Next
        End If
        xml = xml & GetXML("menuSeparator ", "menuSeparator3", , , , , , , , , "添加常用") & vbLf
        xml = xml & GetXML("button ", "SysButton0004", "添加当前表格所在文件夹为常用", "SysButton_onAction", , , "添加当前表格所在文件夹为常用", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & GetXML("button ", "SysButton0005", "添加常用文件夹", "SysButton_onAction", , , "添加常用文件夹", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetFileList_Content() As String
        Dim MyFileArr, UseFile As String
        Dim i As Integer
        Dim Label, File As String
        Dim xml As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("button ", "SysButton0000", "重新打开当前表格", "SysButton_onAction", "不保存修改，重新打开当前表格", , "重新打开当前表格", "ExcelButton_getImage", , , "-") & vbLf
        ' Favourite files use the same newline-separated format as folders but a different setting
        ' key; OpenFile_onAction consumes the tag.
        UseFile = mGetSetting("Excel工具_常用文件", "")
        xml = xml & GetXML("dynamicMenu", "dynamicMenu000", "最近使用", , , , "最近 使用", "ExcelButton_getImage", , "GetRecentFileList_getContent", "-") & vbLf

        If UseFile <> "" Then
            xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "常用文件-按Shfit点击删除") & vbLf
            Dim FolderArr = Split(UseFile, vbLf)
            Dim nLabel As String
            For i = UBound(FolderArr) To 0 Step -1
                File = FolderArr(i)

                nLabel = Left(File, 2) & "> " & getFileN(File, 0)

                xml = xml & GetXML("button", "rxbtnDyna" & i, nLabel, "OpenFile_onAction", , "FileSaveAsExcel97_2003", File, , , , "-") & vbLf
            Next
        End If
        xml = xml & GetXML("menuSeparator ", "menuSeparator3", , , , , , , , , "添加常用") & vbLf
        xml = xml & GetXML("button ", "SysButton0004", "添加当前表格为常用", "SysButton_onAction", , , "添加当前表格为常用", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & GetXML("button ", "SysButton0005", "添加常用文件", "SysButton_onAction", , , "添加常用文件", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetFunctionList_Content() As String
        Dim Label, Tip As String
        Dim i As Integer
        ' Arrays have 11 slots but only 9 are filled; the empty slots are skipped by the Label
        ' check below.
        Dim FunArr(10), TipArr(10), xml As String
        FunArr(0) = "SoHB 合并内容"
        FunArr(1) = "SoSZM 汉字首字母"
        FunArr(2) = "SoFL 单元格分列"
        FunArr(3) = "SoZLWB 智能文本"
        FunArr(4) = "SoHQYS 获取颜色"
        FunArr(5) = "SoHQZTYS 获取指定字体颜色内容"
        FunArr(6) = "SoHzxx 获取汉字信息"
        FunArr(7) = "SoVlookup Vlookup多结果查询"
        FunArr(8) = "SoContrast 字符串对比提取相同或不同"

        TipArr(0) = "用字符串把多个单元格内容到一个单元格。" & vbLf & vbLf & "=SoHB(单元格范围,[连接符])"
        TipArr(1) = "获取当单元格汉字的首字母，并以大写字母显示。" & vbLf & vbLf & "=SoSZM(单元格)"
        TipArr(2) = "根据单元格中特珠字符把内容分成几个部分，得其中的某部分" & vbLf & vbLf & "=SoFL(单元格,分割符,取第几部分)"
        TipArr(3) = "正则表达式文本处理工具:1、支持删除文本 2、支持替换文本 3、支持保留文本 4、处理大部分正则表达式命令" & vbLf & "=SoZLWB(文本内容，提取条件(正则)，[1保留\2删除]，[替换内容])"
        TipArr(4) = "获取单元格的字体颜色或填充颜色" & vbLf & vbLf & "=SoHQYS(单元格,0填充颜色\1字体颜色)"
        TipArr(5) = "获取单元格中指定字体颜色的内容" & vbLf & vbLf & "=SoHQZTYS(单元格,字体颜色)"
        TipArr(6) = "获取单元格中汉字的信息" & vbLf & vbLf & "=SoHzxx(单元格,1拼音\2笔数\3结构\4笔画\5声调\6首字母)"
        TipArr(7) = "查询并返回多个结果" & vbLf & vbLf & "=SoVlookup(要查找的内容，查找的范围，返回哪列的内容，[是否显示在多个单元格（默认所有结果都在一个单元格。如果需要把结果显示在多个单元格需写Row()]"
        TipArr(8) = "字符串对比提取相同或不同" & vbLf & vbLf & "=SoContrast(字符串1，字符串2，[提取方式（默认提取相同，0 ：相同 1：字符串1中不同 2:字符串2中不同）]）"
        xml = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "工具集目前支持以下函数") & vbLf
        For i = 0 To UBound(FunArr)
            Label = FunArr(i)
            If Label <> "" Then

                Tip = TipArr(i)
                ' The tag holds the whole label; FunctionButton_onAction takes the text before the
                ' first space as the worksheet function name.
                xml = xml & GetXML("button ", "SysButton000" & i, Label, "FunctionButton_onAction", Tip, "FunctionWizard", Label, , , , "-") & vbLf
            End If
        Next
        xml = xml & "</menu>"
        Return xml
    End Function

    Public Function GetFavList_Content() As String
        Dim MyFavArr As String
        Dim VBA As String
        Dim i As Integer
        Dim Label, Tip As String
        ' Rows 0..3 are filled below and rows 4..9 stay empty, so the loop at the end skips them.
        Dim FavsTool(9, 2)
        Dim ToolItem, xml
        Dim Pic, Vba_, tip_ As String

        Dim FavArr(10)
        FavArr(0) = "智能加边框"
        FavArr(1) = "自动筛选"
        FavArr(2) = "美化表格"
        FavArr(3) = "智能文本处理"
        FavArr(4) = "护眼模式"
        FavArr(5) = "快速选择到最后一行"
        FavArr(6) = "多功能筛选"
        FavArr(7) = "重新打开当前表格"
        FavArr(8) = "快速跳转"
        FavArr(9) = "表格置顶"

        xml = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("dynamicMenu", "dynamicMenu000", "其他应用", , , , "其他 应用", "ExcelButton_getImage", , "GetOtherList_getContent", "-") & vbLf
        xml = xml & GetXML("dynamicMenu", "dynamicMenu001", "自定义函数", , , , "自定 函数", "ExcelButton_getImage", , "GetFunctionList_getContent", "-") & vbLf

        xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "作者推荐功能") & vbLf
        ' Only recommended names found in ToolListDic produce a button; the tooltip is element 3
        ' of their field array.
        For i = 0 To UBound(FavArr)
            Label = FavArr(i)
            If Label <> "" Then

                ToolItem = ToolListDic(Label)
                If IsArray(ToolItem) Then

                    Tip = ToolItem(2)
                    VBA = ToolItem(3)
                    xml = xml & GetXML("button", "rxbtnDyna" & i, Label, "ExcelButton_onAction", VBA, , Label, "ExcelButton_getImage", , , "-") & vbLf
                End If
            End If
        Next
        xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "作者开发的其他功能") & vbLf
        '开发小应用
        FavsTool(0, 0) = "SoSo快速启动"
        FavsTool(0, 1) = "http://forum.example/thread-1001.html"
        FavsTool(0, 2) = "快速启动工具，集成了好多常用的实用小功能。有些功能会上瘾的"
        FavsTool(1, 0) = "SoSo文本收集器"
        FavsTool(1, 1) = "http://forum.example/thread-1002.html"
        FavsTool(1, 2) = "收集常用的文本的工具，非常实用。"
        FavsTool(2, 0) = "SoSo人事档案管理系统"
        FavsTool(2, 1) = "http://forum.example/thread-1003.html"
        FavsTool(2, 2) = "纯Excel的人事档案管理系统，有人评价说是Excel版人事档案管理系中最好的一个。"
        FavsTool(3, 0) = "SoSo文件批量重命名"
        FavsTool(3, 1) = "http://forum.example/thread-1004.html"
        FavsTool(3, 2) = "强大的文件批量重命名工具"

        For i = 0 To UBound(FavsTool)
            Label = FavsTool(i, 0)
            If Label <> "" Then

                Vba_ = FavsTool(i, 1)
                tip_ = FavsTool(i, 2)
                ' The tag holds a link that URLButton_onAction passes to OpenFolder. getImage_File
                ' picks the "html" icon because these tags end in ".html".
                xml = xml & GetXML("button", "URLButton" & i, Label, "URLButton_onAction", tip_, , Vba_, "getImage_File", , , "-") & vbLf
            End If
        Next
        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetOtherList_Content() As String
        Dim MyOtherArr, UseFolder As String

        Dim i As Integer
        Dim Label As String
        Dim OtherArr(8)
        Dim Other As String
        OtherArr(0) = "Word"
        OtherArr(1) = "PPT"
        OtherArr(2) = "计算器"
        OtherArr(3) = "记事本"
        OtherArr(4) = "画图"

        Dim xml As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "其他应用") & vbLf
        ' OtherArr has 9 slots with 5 filled. The non-numeric tags make ExcelButton_onAction pass
        ' the label itself to runmacro with IsTool 1.
        For i = 0 To UBound(OtherArr)
            Label = OtherArr(i)
            If Label <> "" Then
                Other = "快速打开" & Label
                xml = xml & GetXML("button", "rxbtnDyna" & i, Label, "ExcelButton_onAction", Other, , Label, "ExcelButton_getImage", , , "-") & vbLf
            End If
        Next
        xml = xml & GetXML("menuSeparator ", "menuSeparator3", , , , , , , , , "解决方案") & vbLf
        xml = xml & GetXML("button", "rxbtnDyna-" & 0, "Excel打开很慢的解决方法", "ExcelButton_onAction", "Excel打开很慢的解决方法", "Info", "Excel打开很慢的解决方法", , , , "-") & vbLf
        xml = xml & GetXML("button", "rxbtnDyna-" & 1, "保存时不提示删除个人信息", "ExcelButton_onAction", "保存时每次都提示要删除个人信息，该方案可不提示删除个人信息", "Info", "保存时不提示删除个人信息", , , , "-") & vbLf
        xml = xml & GetXML("button", "rxbtnDyna-" & 2, "表格未保存数据丢失", "ExcelButton_onAction", "表格未保存，数据丢失。试试这个方案能否找到。", "Info", "表格未保存数据丢失", , , , "-") & vbLf

        xml = xml & "</menu>"
        Return xml

    End Function

    ''' <summary>
    ''' The root call shows management buttons and lists the myTool folder under GetToolsPath; a
    ''' subfolder path lists only that folder's entries.
    ''' </summary>
    Public Function GetMyList_Content(Optional ByVal FoderPath As String = "") As String
        Dim MyFolderArr, UseFolder As String
        Dim i As Integer
        Dim Label, Folder As String
        Dim xml As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf
        Dim MyToolFolder, Item As String
        If FoderPath = "" Then

            xml = xml & GetXML("menuSeparator ", "menuSeparator1", , , , , , , , , "按住Shift点击可添加到常用") & vbLf
            xml = xml & GetXML("button ", "SysButton0002", "刷新菜单", "SysButton_onAction", "添加xla后，如菜单中未显示可以点击刷新", , "刷新菜单", "ExcelButton_getImage", , , "-") & vbLf
            xml = xml & GetXML("button ", "SysButton0000", "打开自己工具所在文件夹", "SysButton_onAction", "打开自己工具所在文件夹", , "打开自己工具文件夹", "ExcelButton_getImage", , , "-") & vbLf
            xml = xml & GetXML("button ", "SysButton0001", "查看添加自己工具的方法", "SysButton_onAction", "查看添加自己工具的方法", , "查看添加自己工具的方法", "ExcelButton_getImage", , , "-") & vbLf
            xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "按住Ctrl点击可批量运行工具") & vbLf
            ' The arguments ".+", 0, 1 are passed unchanged to GetFolderListToStr; a folder
            ' returned with a trailing "\" is treated below as a subfolder.
            MyFolderArr = GetFolderListToStr(GetToolsPath() & "\myTool", ".+", 0, 1)

        Else

            MyFolderArr = GetFolderListToStr(FoderPath, ".+", 0, 1)
        End If

        If MyFolderArr <> "" Then
            Dim FileArr = Split(MyFolderArr, vbLf)
            Dim nLabel As String
            For i = UBound(FileArr) To 0 Step -1
                Item = FileArr(i)
                nLabel = getFileN(Item, 0)

                ' Subfolders become dynamicMenus whose tag is the folder path;
                ' GetMyList_getContent sees the trailing "\" and calls back here with that path,
                ' so nesting can go to any depth.
                If Item Like "*\" Then
                    xml = xml & GetXML("dynamicMenu", "rxbtnDyna" & i, nLabel, , , , Item, "getImage_Group", , "GetMyList_getContent", "-") & vbLf
                Else

                    xml = xml & GetXML("button", "rxbtnDyna" & i, nLabel, "RunMyTool_onAction", , , Item, "getImage_File", , , "-") & vbLf

                End If
            Next
        End If

        xml = xml & "</menu>"
        Return xml
    End Function
    Public Function GetRecentFileList_Content(Optional ByVal FoderPath As String = "") As String
        Dim MyFolderArr, UseFolder, Item As String
        Dim i As Integer
        Dim Label, Folder As String
        Dim xml As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">" & vbLf

        UseFolder = mGetSetting("RecentUseBook", "")
        xml = xml & GetXML("button", "button000", "清空最近使用", "ExcelButton_onAction", , , "清空最近使用", "ExcelButton_getImage", , , "-") & vbLf
        xml = xml & GetXML("menuSeparator ", "menuSeparator2", , , , , , , , , "最近使用文件") & vbLf
        If UseFolder <> "" Then
            Dim FileArr = Split(UseFolder, vbLf)
            ' Entries whose file no longer exists are skipped. Ids keep the original index i, so
            ' gaps in the numbering are harmless.
            For i = 0 To UBound(FileArr)
                Item = FileArr(i)
                If FileExists(Item) Then
                    Label = getFileN(Item, 0)
                    xml = xml & GetXML("button", "rxbtnDyna" & i, Left(Item, 2) & "> " & Label, "OpenFile_onAction", Item, , Item, "getImage_File", , , "-") & vbLf
                End If


            Next
        End If
        xml = xml & "</menu>"
        Return xml
    End Function
#Region "office事件"
    ''' <summary>
    ''' Screentip, supertip and label for group menus all resolve to the group caption. An id whose
    ''' number falls outside GroupArr raises an error and returns Nothing.
    ''' </summary>
    Public Function ExcelMenu_getScreentip(ByVal control As Office.IRibbonControl)
        On Error GoTo err

        Dim mindex As Byte = GetIndex(control, "menu")
        Return GroupArr(CInt(mindex))
err:
    End Function
    Public Function ExcelMenu_getSupertip(ByVal control As Office.IRibbonControl)
        On Error GoTo err

        Dim mindex As Byte = GetIndex(control, "menu")
        Return GroupArr(CInt(mindex))
err:
    End Function
    Public Function ExcelMenu_getLabel(ByVal control As Office.IRibbonControl)
        On Error GoTo err

        Dim mindex As Byte = GetIndex(control, "menu")
        Return GroupArr(CInt(mindex))

err:
    End Function
    Public Function ExcelButton_getLabel(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim ToolItem As String
        Dim ToolArr As Object
        Dim mindex As Byte
        ' Ids "buttonN" and "Fav_buttonN" share the same numbering into UseToolDic; the prefix is
        ' only stripped before the number is read.
        If control.Id Like "button*" Then
            mindex = GetIndex(control, "button")

        Else

            mindex = GetIndex(control, "Fav_button")
        End If

        ToolItem = UseToolDic(mindex)
        ' Entries holding at least two "‖" are built-in items shown as "◆" plus their first field;
        ' entries containing "\" are file paths shortened through getFileN mode 1.
        If ToolItem Like "*‖*‖*" Then
            ToolArr = Split(ToolItem, "‖")
            ToolItem = "◆" & ToolArr(0)
        Else
            If ToolItem Like "*\*" Then
                ToolItem = getFileN(ToolItem, 1)
            End If
        End If
        ' Labels longer than five characters keep the first three and last two around an ellipsis,
        ' for example "ABCDEFG" becomes "ABC…FG".
        If Len(ToolItem) > 5 Then
            ToolItem = Left(ToolItem, 3) & "…" & Right(ToolItem, 2)
        End If
        Return ToolItem
err:
        Return ""
    End Function

    Public Sub ExcelRibbon_Invalidate(ByVal control As Office.IRibbonControl)

        Invalidate()

    End Sub
    ''' <summary>
    ''' Rebuilds every dictionary from resources and settings before asking Office to re-query all
    ''' callbacks, so the refreshed controls read current data.
    ''' </summary>
    Public Sub Invalidate()
        Initialization()
        If ExvelRibbonUI IsNot Nothing Then
            ExvelRibbonUI.Invalidate()
        End If
    End Sub
#End Region
#Region "最近使用"
    Public Sub ClearRecent_onAction(ByVal control As Office.IRibbonControl)
        If MsgBox("是否清空最使用记录", vbYesNo + vbInformation) = vbYes Then
            mSaveSetting("RecentUse_ToolName", "")
            ExvelRibbonUI.InvalidateControl("sysbutton2-2")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The tag names the command, and runmacro receives it with IsTool 0.
    ''' </summary>
    Public Sub sysButton_onAction(ByVal control As Office.IRibbonControl)
        runmacro(control.Tag, 0)
    End Sub
#Region "动态菜单事件"
    Public Sub ShtButton_onAction(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim ToolStr() As String = Split(control.Tag, "|")
        xlApp.Workbooks(ToolStr(0)).Activate()
        xlApp.Sheets(ToolStr(1)).Activate()
        InvalidateButton("sysMenu-5")
        Exit Sub
err:
    End Sub
    ''' <summary>
    ''' Writes "=Name()" into the active cell, for example "=SoHB()". Then F2 enters edit mode
    ''' (waiting for it) and LEFT moves the caret between the parentheses, ready for arguments.
    ''' </summary>
    Public Sub FunctionButton_onAction(ByVal control As Office.IRibbonControl)

        Dim Fun As String = Split(control.Tag, " ")(0)
        xlApp.ActiveCell.Value = "=" & Fun & "()"
        xlApp.SendKeys("{F2}", True)
        xlApp.SendKeys("{LEFT}")
    End Sub
    Public Sub URLButton_onAction(ByVal control As Office.IRibbonControl)
        Dim tool As String = control.Tag
        OpenFolder(tool)

    End Sub
    Public Sub OpenFolder_onAction(ByVal control As Office.IRibbonControl)
        Dim foder As String = control.Tag
        ' Shift removes the folder from favourites and refreshes that menu instead of opening it.
        If ISGetKey(Keys.ShiftKey) Then
            DeleteRegistryText("Excel工具_常用文件夹", foder)
            InvalidateButton("sysMenu-0")
            Msgboxa("已从常用中删除", 1)
        Else
            OpenFolder(foder)
        End If
    End Sub
    Public Sub OpenFile_onAction(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim book As String = control.Tag
        If ISGetKey(Keys.ShiftKey) Then
            DeleteRegistryText("Excel工具_常用文件", book)
            InvalidateButton("sysMenu-1")
            Msgboxa("已从常用中删除", 1)
        Else

            ' If opening fails, the handler below removes the path from the favourite files list.
            xlApp.Workbooks.Open(book)
        End If
        Exit Sub
err:
        DeleteRegistryText("Excel工具_常用文件", book)
        Msgboxa("该表格已存在该记录已删除", 1)

    End Sub
    Public Sub RunMyTool_onAction(ByVal control As Office.IRibbonControl)
        Dim ToolPath As String = control.Tag
        ' The combined-key tests come first because Ctrl alone would also match them. Ctrl+Shift
        ' assigns a shortcut, Ctrl+Alt batch-runs, Ctrl asks before running on every sheet, and
        ' Shift adds the tool to UseToolName.
        If ISGetKey(Keys.ControlKey) And ISGetKey(Keys.ShiftKey) Then

            FastMenuToolName = ToolPath
            ShowFastMenu()
        ElseIf ISGetKey(Keys.ControlKey) And ISGetKey(Keys.Menu) Then

            BatchCall(ToolPath)
        ElseIf ISGetKey(Keys.ControlKey) Then

            If MsgBox("系统检测到，你在自己的工具中按住了Ctrl键，是否在当前工作薄中所有的工作表中运行该功能", vbYesNo + vbInformation) = vbYes Then
                BatchCallForBook(ToolPath)
            End If

        ElseIf ISGetKey(Keys.ShiftKey) Then

            AddTextToRegistry("UseToolName", ToolPath)
            ' Rebuilds UseToolDic after the setting changes so the new tool appears as a button.
            RefreshUseTool()
        Else

            RunUseTool(ToolPath)
        End If

    End Sub
    Public Sub ExcelButton_onAction(ByVal control As Office.IRibbonControl)
        Dim IsTool As Byte
        Dim VBA, Tool As String
        Dim values As String = control.Tag
        ' A numeric tag means a quick-tool button: the id's number selects the UseToolDic entry
        ' and IsTool is 0. Any other tag is itself the tool name, with IsTool 1.
        If IsNumeric(values) Then
            If control.Id Like "button*" Then

                IsTool = GetIndex(control, "button")

            Else

                IsTool = GetIndex(control, "Fav_button")
            End If

            VBA = UseToolDic(IsTool)
            IsTool = 0
        Else

            VBA = values
            IsTool = 1
        End If

        ' When WorkKg is False, the message is shown and Reuse() decides whether to proceed; a
        ' False result cancels the run.
        If WorkKg = False Then
            MsgBox(MsgN, vbInformation)
            Reuse1 = Reuse()
            If Reuse1 = False Then Exit Sub
        End If
        runmacro(VBA, IsTool)
    End Sub
#End Region
#Region "展开和收缩事件函数"
    Public Sub Visible_btn_onAction(ByVal control As Office.IRibbonControl)
        On Error GoTo err

        ' Toggles the stored flag that getVisible_Box1 and getVisible_Box2 read in opposite
        ' senses, so exactly one of the two boxes shows after invalidation.
        Dim V As Boolean = mGetSetting("工具菜单-展开", True)
        mSaveSetting("工具菜单-展开", Not V)
        ExvelRibbonUI.InvalidateControl("ToolsMenu")
        Dim i As Integer
        ' Invalidates menu1..menu12, matching the twelve group ids built in GetToolsMenu_Content.
        For i = 1 To 12
            ExvelRibbonUI.InvalidateControl("menu" & i)
        Next

        ExvelRibbonUI.InvalidateControl("JingdianMenuGroup1")
        ' V is the value before the toggle, so the message describes what the next click will do.
        If V Then
            Msgboxa("再次点击后可以展开", 1)
        Else

            Msgboxa("再次点击后可以收缩", 1)
        End If

        Exit Sub
err:

    End Sub
#End Region
#Region "动态功能按钮属性"
    Public Function ExcelButton_getScreentip(ByVal control As Office.IRibbonControl)

        On Error GoTo err
        Dim mindex As Byte

        If control.Id Like "button*" Then
            mindex = GetIndex(control, "button")

        Else

            mindex = GetIndex(control, "Fav_button")
        End If

        Dim VBA As String
        VBA = UseToolDic(mindex)

        Return VBA
err:
    End Function
    Public Function ExcelButton_getSupertip(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim Label As String
        Dim ToolItem As Object
        Dim mindex As Byte
        If control.Id Like "button*" Then
            mindex = GetIndex(control, "button")

        Else

            mindex = GetIndex(control, "Fav_button")
        End If

        Dim Item As String
        Item = UseToolDic(mindex)
        ' Only a plain tool name has a ToolListDic entry. Paths and "‖" entries give a non-array,
        ' so indexing it fails and the supertip comes back as Nothing.
        ToolItem = ToolListDic(Item)
        Label = ToolItem(3) & vbLf & vbLf & "-------------------" & vbLf & "Ctrl      ：帮助" & vbLf & "Shift     ：添加\删除常用" & vbLf & "Ctrl+Shift：设快捷键"
        Return Label
err:
    End Function
    ''' <summary>
    ''' A quick-tool button shows only when its slot holds more than one character. Missing keys
    ''' give an empty value, so unused slots are hidden.
    ''' </summary>
    Public Function ExcelButton_getVisible(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim mindex As Byte
        Dim vv As Boolean = False
        Dim Label As String
        mindex = GetIndex(control, "button")

        Label = UseToolDic(mindex)
        If Len(Label) > 1 Then
            Return True
        Else
            Return False
        End If
err:
        Return False
    End Function
#End Region
#Region "按钮和菜单属性"
    Public Function getVisible_Box1(ByVal control As Office.IRibbonControl)
        Dim vv As Boolean = False
        vv = mGetSetting("工具菜单-展开", True)
        Return vv
    End Function
    Public Function getVisible_Box2(ByVal control As Office.IRibbonControl)
        Dim vv As Boolean = mGetSetting("工具菜单-展开", True)
        Return Not vv
    End Function
    Public Function getImage_Group(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim Imgs, n As String
        ' Only a numeric tag equal to 1 selects the special icon; every other tag, including group
        ' labels, uses Group.jpg.
        If IsNumeric(control.Tag) AndAlso CDbl(control.Tag) = 1 Then
            n = "快速录入多级文本内容"
        Else
            n = "Group"
        End If
        Imgs = GetToolsPath & "\ico\" & n & ".jpg"
        ' Under On Error Resume Next a missing icon file makes the function return Nothing instead
        ' of raising to Office.
        Return Image.FromFile(Imgs)

    End Function

    Public Function Group_getLabel(ByVal control As Office.IRibbonControl)
        If mGetSetting("工具菜单-展开", True) = True Then
            Return "工具菜单 Shift点击添加到常用 《如功能不满足要求 可联系定制》"
        Else
            Return "工具菜单"
        End If
    End Function

    Public Function BookButton_getImage(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim Imgs, n As String
        n = "常用 表格"
        Imgs = GetToolsPath & "\ico\" & n & ".jpg"
        Return Image.FromFile(Imgs)
    End Function
    Public Function getImage_File(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim Imgs, n As String
        Dim tp As String = control.Tag
        ' getFileN mode 2 is used as the icon key. Any value starting "xls" collapses to one xls
        ' icon, and a tag ending ".html" overrides it with the html icon.
        n = getFileN(tp, 2)

        If n Like "xls*" Then
            n = "xls"
        End If

        If tp Like "*.html" Then
            n = "html"
        End If
        Imgs = GetToolsPath & "\ico\" & n & ".jpg"
        Return Image.FromFile(Imgs)
    End Function

    Public Function ExcelButton_getImage(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim Imgs, n As String
        Dim tp As String = control.Tag
        n = tp

        ' The tag is used directly as the icon file name under the ico folder, so each tool key
        ' needs a matching jpg there.
        Imgs = GetToolsPath & "\ico\" & n & ".jpg"
        Return Image.FromFile(Imgs)


    End Function
    Public Function ExcelButton_Image(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim mindex As Byte
        If control.Id Like "button*" Then
            mindex = GetIndex(control, "button")

        Else

            mindex = GetIndex(control, "Fav_button")
        End If


        Dim Imgs As String
        Dim ToolItem As String
        Dim Ima As IPictureDisp
        ToolItem = UseToolDic(mindex)

        If ToolItem <> "" Then
            ' "‖" entries take their third field as a built-in Office image id and render it at
            ' 16×16 through CommandBars.GetImageMso. Paths share xla.jpg, and other names use
            ' their own jpg.
            If ToolItem Like "*‖*‖*" Then
                Dim imgArr() As String = Split(ToolItem, "‖")
                Dim idso As String = imgArr(2)
                Ima = xlApp.CommandBars.GetImageMso(idso, 16, 16)
                Return GetImage(Ima)
            Else
                If ToolItem Like "*\*" Then
                    Imgs = GetToolsPath & "\ico\" & "xla.jpg"
                Else
                    Imgs = GetToolsPath & "\ico\" & ToolItem & ".jpg"
                End If
            End If


            Return Image.FromFile(Imgs)
        Else

        End If
    End Function

    Public Function ExcelButton_getLastLabel(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        ' "LaseUsed" holds the most recently run tool entry; the last-used label, action and image
        ' all read it and apply the same three-way format test.
        Dim ToolItem As String = mGetSetting("LaseUsed", "")

        If ToolItem <> "" Then
            If ToolItem Like "*‖*‖*" Then
                ToolItem = "◆" & Split(ToolItem, "‖")(0)
            Else
                If ToolItem Like "*\*" Then
                    ToolItem = getFileN(ToolItem, 1)
                End If

            End If
            If Len(ToolItem) > 5 Then
                ToolItem = Left(ToolItem, 3) & "…" & Right(ToolItem, 2)
            End If
            Return ToolItem
        Else

        End If
    End Function
    Public Function ExcelButton_LastonAction(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Dim ToolItem As String = mGetSetting("LaseUsed", "")

        ' The stored entry is rerun with IsTool 0, the same mode as quick-tool buttons.
        If ToolItem <> "" Then runmacro(ToolItem, 0)
    End Function
    Public Function ExcelButton_GetLastImage(ByVal control As Office.IRibbonControl)
        On Error GoTo err
        Dim Imgs As String
        Dim ToolItem As String = mGetSetting("LaseUsed", "")

        If ToolItem <> "" Then
            If ToolItem Like "*‖*‖*" Then
                Dim imgArr() As String = Split(ToolItem, "‖")
                Dim idso As String = imgArr(2)
                Dim Ima As IPictureDisp
                Ima = xlApp.CommandBars.GetImageMso(idso, 16, 16)
                Return GetImage(Ima)
            Else
                If ToolItem Like "*\*" Then
                    Imgs = GetToolsPath & "\ico\" & "xla.jpg"
                Else
                    Imgs = GetToolsPath & "\ico\" & ToolItem & ".jpg"
                End If


                Return Image.FromFile(Imgs)
            End If

        Else

        End If
        Exit Function
err:
    End Function
#End Region
#Region "初始化分组和工具"
    Public Sub Initialization()
        ' Thirteen slots: index 0 is empty padding and 1..12 are the group captions behind ids
        ' menu1..menu12.
        GroupArr = {"", "新增 功能", "合并 拆分", "插入 删除", _
                     "查找 筛选", "文本 填充", "导入 导出", _
                     "格式 美化", "行列 表格", "统计 汇总", _
                     "打印 其他", "单元格 批注", "文件 文件夹"}
        ' Order matters only in that both dictionaries are replaced wholesale, so calling this
        ' again discards earlier contents.
        GetToolListToDic()
        GetUseToolToDic()
    End Sub
    Public Sub GetToolListToDic()
        ToolListDic = CreateObject("scripting.dictionary")
        ToolGroupDic = CreateObject("scripting.dictionary")
        Dim ToolList As String = GetResourceText("Excel工具.ToolList.ini")
        If ToolList = "" Then
            MsgBox("Excel工具-工具列表不存在或为空", vbInformation, "Excel工具")
        End If
        ' Lines are split on CRLF. Only lines containing "●" that split into exactly five fields
        ' are used; others are ignored.
        Dim ToolListArr = Split(ToolList, vbCrLf)
        Dim i As Integer
        Dim iGArr As Object
        Dim SortStr, Label, ToolStr, ToolName, ToolGroup, IconName, VBA, GroupName As String
        For i = 0 To UBound(ToolListArr)
            If InStr(ToolListArr(i), "●") > 0 Then
                iGArr = Split(ToolListArr(i), "●")
                If UBound(iGArr) = 4 Then

                    VBA = iGArr(0)
                    IconName = iGArr(1)
                    GroupName = iGArr(2)
                    ToolStr = iGArr(3)
                    ToolName = iGArr(4)

                    ' For a line "A●B●C●D●E" this stores ToolListDic("C") = {"A","C","D","E","B"};
                    ' a repeated third field overwrites the earlier tool.
                    ToolListDic(GroupName) = {VBA, GroupName, ToolStr, ToolName, IconName}
                    ' Appends the third field to the list for the first field, for example "A"
                    ' gains "C", keeping file order; getContent splits this on vbLf.
                    If ToolGroupDic.exists(VBA) = False Then
                        ToolGroupDic(VBA) = GroupName
                    Else
                        ToolGroupDic(VBA) = ToolGroupDic(VBA) & vbLf & GroupName
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' The dictionary is freshly created each call, so keys always restart from 1.
    ''' </summary>
    Public Shared Sub GetUseToolToDic()
        UseToolDic = CreateObject("scripting.dictionary")
        If UseToolDic.count > 0 Then
            UseToolDic.removeall()
        End If
        Dim T, n As Integer
        Dim T1 As String
        Dim ToolName, ToolNameArr As Object
        Dim his As String
        T1 = "重新打开当前表格" & vbLf & "美化表格" & vbLf & "自动筛选"

        ' With no saved setting, three default tools are used; a saved empty string leaves the
        ' dictionary empty and every quick button hidden.
        his = mGetSetting("UseToolName", T1)
        If his = "" Then Exit Sub

        ToolNameArr = Split(his, vbLf)
        n = 0
        For T = 0 To UBound(ToolNameArr)
            ToolName = ToolNameArr(T)
            If Len(ToolName) > 1 Then
                ' Path entries are kept only if the file still exists. A skipped entry does not
                ' advance n, so the surviving tools keep consecutive keys 1, 2, 3…
                If ToolName Like "*\*" Then
                    If FileExists(ToolName) Then
                        n = n + 1
                        UseToolDic(n) = ToolName
                    End If
                Else
                    n = n + 1
                    UseToolDic(n) = ToolName
                End If
            End If
        Next

    End Sub
#End Region
    Private Function GetIndex(ByVal control As Office.IRibbonControl, ByVal mType As String) As Byte
        ' Strips the prefix and reads the leading number, for example "Fav_button4" gives 4. A
        ' result above 255 does not fit the Byte return type and raises an overflow error.
        Return Val(Replace(control.Id, mType, ""))
    End Function
    Private Function XmlAttr(ByVal s As String) As String
        ' "&" is escaped first so the entities added afterwards are not escaped again, for example
        ' "a<b&'c" becomes "a&lt;b&amp;&apos;c".
        Return Replace(Replace(Replace(s, "&", "&amp;"), "'", "&apos;"), "<", "&lt;")
    End Function
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            ' Resource names are matched case-insensitively against every manifest resource; if
            ' none matches, Nothing is returned.
            If [String].Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As StreamReader = New StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function
End Class
