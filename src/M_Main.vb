Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
''' <summary>
''' Shared helpers for an Excel or WPS add-in. RunMacro takes a tool name and, depending on which
''' modifier keys are held, runs the tool, runs it in bulk, shows its help or edits the recent-tool
''' list. Settings and lists are kept through mGetSetting/mSaveSetting as strings, lists being
''' newline-joined. Popup and right-click menus are built as command bars whose buttons call macros
''' in the Excel工具.xla workbook. TimeLimit reconciles an end date kept both in settings and in a
''' backup file and sets WorkKg. Call order matters: xlApp must be bound first, SetHotKey sets
''' mBackUpPath and GetToolsPath sets the NewID/DayN setting keys before TimeLimit reads them.
''' </summary>
Module M_Main
    Public Const mTilte = "Excel工具"
    Private Const PUPNAME As String = "PUPNAME"
    Private Const APPNAME As String = "APPNAME"
    ''' <summary>
    ''' Holds the mTime passed to the most recent Msgboxa call.
    ''' </summary>
    Public TimeCount As Integer
    Public xlApp As Excel.Application
    ''' <summary>
    ''' Encoded with the StrToNum scheme; GetToolsPath turns it into MsgN through NumToStr.
    ''' </summary>
    Public Msg As String = "1514817740236511802716688154051849413627113401366217195115821793823651141201207117219120551365411340236511437215973123781026410800164851290324172"
    ''' <summary>
    ''' Default only; SetHighlightColor replaces it with the stored colour.
    ''' </summary>
    Public mHighlightColor As System.Drawing.Color = System.Drawing.Color.AliceBlue
    Public Reg As New StringEdit.Regex
    Public IsHighlight As String
    Public HighlightIsShow As Boolean
    Public FastGoToBtn
    Public ToolBarIsShow As Boolean
    Public MakeTop As Boolean
    ' 获取键盘可以采用的 API 函数 GetKeyState
    ' 用于获得虚拟键的状态（按下、没有按下以及锁时的指示灯）。
    ' GetAsyncKeyState 函数用以获得指定虚拟键的中断按键状态。 
    Private Structure POINTAPI
        ''' <summary>
        ''' Filled by GetCursorPos with screen coordinates in pixels; Msgboxa uses it to place its
        ''' popup next to the pointer.
        ''' </summary>
        Dim x As Integer
        Dim y As Integer
    End Structure
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    Public Const VK_CONTROL = 17 '   CTRL   
    Public Const VK_SHIFT = 16 '   SHIFT   
    Public Const VK_MENU = 18 '   ALT   
    Public Const MK_LBUTTON = 1 '   鼠标左键按下
    ''' <summary>
    ''' A scripting.dictionary used as an insertion-ordered set of paths. GetFolderListToStr creates
    ''' it, and FileSearchFso fills it recursively, so FileSearchFso must not run before it exists.
    ''' </summary>
    Private FileDic
    ''' <summary>
    ''' Returns nonzero when the path exists; FileExists turns that into a Boolean.
    ''' </summary>
    Declare Function PathFileExists Lib "shlwapi.dll" Alias "PathFileExistsA" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal pszPath As String) As Integer
    Public Sub SetHighlightColor()
        ' The setting is kept as a signed ARGB integer in text form and converted implicitly when
        ' passed to FromArgb, so a non-numeric stored value raises an error here.
        Dim mColor As String = mGetSetting("参数设置_防止看错行颜色", "-8372160")
        mHighlightColor = System.Drawing.Color.FromArgb(mColor)
    End Sub
    Function FileExists(ByVal mPath As String) As Boolean
        On Error GoTo L0
        FileExists = PathFileExists(mPath) '文件是否存在
        Exit Function
L0:
        FileExists = False
    End Function
    ''' <summary>
    ''' GetKeyState sets the high bit of its Short result while the key is down, which makes the
    ''' value negative. The low bit only reflects toggle state, so 0 and 1 both mean the key is up.
    ''' </summary>
    Public Function ISGetKey(ByVal Key As Integer) As Boolean
        Dim iValue As Integer, bKeyDown As Boolean
        iValue = GetKeyState(Key) ' 获取键值，iValue 可能为 0、1 或 -1 
        bKeyDown = False
        If iValue < 0 Then ' 按下 Ctrl 键，第一位置为 1，其值为负数 
            bKeyDown = True
        Else
            bKeyDown = False
        End If
        ISGetKey = bKeyDown
    End Function
    Public Function GetAppName() As String
        On Error GoTo L0
        ' Tells the hosts apart by whether the install path contains "WPS". If xlApp is not bound
        ' yet the property access fails; the handler then reports OFFICE and binds xlApp to
        ' ThisAddIn.mExcel.
        If xlApp.Path Like "*WPS*" Then
            GetAppName = "WPS"
        Else
            GetAppName = "OFFICE"
        End If
        Exit Function
L0:
        GetAppName = "OFFICE"
        xlApp = ThisAddIn.mExcel
    End Function
    Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short
    Public mNewShare As New M_Share
    Public mRange As String = "00080" & "000710006300063"
    '运行函数
    Sub RunMacro(ByVal mName As String, Optional ByVal mType As Byte = 0)
        ' Combined keys are checked before single keys; otherwise Shift+Ctrl would be caught by
        ' the Shift-only branch. Example: Ctrl+Alt held goes to BatchCall, Alt alone asks before
        ' BatchCallForBook, and no key runs the tool. With Shift alone, mType 0 removes the name
        ' from the used-tool list and any other value adds it. Any error raised below, including
        ' one from the called routines, is shown in a message box.
        On Error GoTo L0
        If ISGetKey(VK_SHIFT) And ISGetKey(VK_CONTROL) Then
            FastMenuToolName = mName
            '显示文件菜单
            ShowFastMenu()
        ElseIf ISGetKey(VK_MENU) And ISGetKey(VK_CONTROL) Then
            '批量运行工具
            BatchCall(mName)
        ElseIf ISGetKey(VK_SHIFT) Then
            '添加到最近使用工具
            If mType = 0 Then
                DeleteRegistryText("UseToolName", mName)
            Else
                AddTextToRegistry("UseToolName", mName)
            End If
            RefreshUseTool()
        ElseIf ISGetKey(VK_CONTROL) Then
            '查看帮助
            ViewToolHelp(mName)
        ElseIf ISGetKey(VK_MENU) Then
            If MsgBox("系统检测到你点击工具同时还按住了Alt键，是否对当前工作薄所有工作表，运行该功能", vbYesNo + vbInformation, "批量运行功能提示") = vbYes Then
                BatchCallForBook(mName)
            End If
        ElseIf mName Like "*‖*‖*" Then
            RunExcelTool(mName)
        Else
            ' A name containing a backslash is the path of a workbook whose same-named macro is
            ' run; any other name is a ToolsName method.
            If mName Like "*\*" Then
                RunUseTool(mName)
            Else
                '直接运行工具
                RunTool(mName)
            End If
            InvalidateButton("sysbutton2-2")
            显示标签()
        End If
        Exit Sub
L0:
        MsgBox(Err.Description, vbInformation, Nothing)
    End Sub
    ''' <summary>
    ''' Confirms, asks for a folder, lists the spreadsheets in it, then opens each file and runs the
    ''' tool once per sheet before saving and closing. GetFolderListToStr is called with its default
    ''' GetSub, so the user is also asked whether to include subfolders.
    ''' </summary>
    Sub BatchCall(ByVal mName As String)
        Dim mList As String
        Dim mFlay As Boolean
        mFlay = MsgBox("系统检测到你点击工具同时还按住了Ctrl+Alt键，是否对某个文件夹中所有表格，运行该功能", vbYesNo + vbInformation, "批量运行功能提示") = vbYes
        If mFlay Then
            Dim mFiles
            Dim fName As String
            Dim Book
            Dim i As Integer
            Dim Sheet
            fName = getFolderPath("请选择表格所在文件夹")
            mFlay = fName <> ""
            If mFlay Then
                ' The pattern has no "*.", so the Replace inside GetFolderListToStr leaves it
                ' unchanged before it is matched against lower-cased file names.
                mList = GetFolderListToStr(fName, "[.](xls|csv|.xlsx)")
                ' mFlay is reused here and now means that no file was found.
                mFlay = mList = ""
                If mFlay Then
                    Msgboxa("在提供的文件夹路径中未找到表格", 1)
                    Exit Sub
                End If
                mFiles = Split(mList, vbLf)
                ' Screen updating and alerts are switched off so that opening, saving and closing
                ' many files does not redraw the window or show prompts.
                xlApp.ScreenUpdating = False
                xlApp.DisplayAlerts = False
                Try
                With xlApp
                    For i = 0 To UBound(mFiles)
                        ' An UpdateLinks argument of 0 opens the file without updating external
                        ' links.
                        Book = .Workbooks.Open(mFiles(i), 0)
                        For Each Sheet In Book.sheets
                            ' Each sheet is activated so that a tool working on the active sheet
                            ' acts on it.
                            Sheet.activate()
                            mFlay = mName Like "*\*"
                            If mFlay Then
                                RunUseTool(mName)
                            Else
                                '直接运行工具
                                RunTool(mName)
                            End If
                        Next
                        Book.save()
                        Book.Close()
                        ' Book is cleared after a successful close, so the Finally block only
                        ' closes a workbook that an exception left open, and it discards that
                        ' workbook's changes.
                        Book = Nothing
                        .StatusBar = "正在批量运行工具，请稍等... " & mFiles(i)
                    Next
                    .StatusBar = False
                End With
                Finally
                ' Finally restores the application state even when a tool throws. The exception
                ' then passes on to the caller, and the completion message is skipped.
                xlApp.DisplayAlerts = True
                xlApp.ScreenUpdating = True
                xlApp.StatusBar = False
                If Book IsNot Nothing Then Book.Close(False)
                End Try
                Msgboxa("批量运行完成", 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the tool on each sheet of the active workbook in turn, activating every sheet first. It
    ''' asks for no confirmation itself, because RunMacro asks before calling it.
    ''' </summary>
    Sub BatchCallForBook(ByVal mName As String)
        Dim mFlay As Boolean
        Dim Sheet
        For Each Sheet In xlApp.Sheets
            Sheet.activate()
            mFlay = mName Like "*\*"
            If mFlay Then
                RunUseTool(mName)
            Else
                '直接运行工具
                RunTool(mName)
            End If
        Next
        Msgboxa("批量运行完成", 1)
    End Sub
    ''' <summary>
    ''' Reloads the used-tool dictionary, then invalidates ribbon buttons 1 to 23 so the ribbon asks
    ''' again for their captions and images. The floating bar is reloaded only when it is enabled.
    ''' </summary>
    Sub RefreshUseTool()
        Dim i As Integer
        Call ExcelToolRibbon.GetUseToolToDic()
        For i = 23 To 1 Step -1
            InvalidateButton("button" & i)
        Next
        ' mGetSetting returns the stored text, so the comparison relies on the string "True"
        ' converting to a Boolean.
        If mGetSetting("快捷工具栏-显示", False) = True Then
            Globals.ThisAddIn.mBar.加载按钮()
        End If
        显示标签()
    End Sub
    ''' <summary>
    ''' Encoded setting-key names; GetToolsPath decodes them into NewID and DayN, which TimeLimit
    ''' and Activation use as keys.
    ''' </summary>
    Public Const UN As String = "19777135861386310572000601977713586"
    Public Const DayID As String = "197771358613863105720011012619200491956318759"
    Public NewID As String
    Public MsgN As String
    Public DayN As String
    Public ProjectKg As Boolean
    ''' <summary>
    ''' Every setting lives under one fixed application/section pair; the result is untyped, so
    ''' callers compare it with Booleans or strings directly.
    ''' </summary>
    Public Function mGetSetting(ByVal Key As String, Optional ByVal Def As String = "")
        mGetSetting = GetSetting(PUPNAME, APPNAME, Key, Def)
    End Function
    Public Sub mSaveSetting(ByVal Key As String, ByVal Setting As String)
        SaveSetting(PUPNAME, APPNAME, Key, Setting)
    End Sub
    ' Path 参数必须是字符串，表示一个合法的文件名。
    ' 必须包含一个路径作为文件名的一部分，如果没有找到 pathname，Dir 函数将返回一个零长度的字符串 ("")。
    Public Function ReadTxt(ByVal txt_path As String)
        ' Dir returns an empty string when the file is absent. In that case the file is created
        ' holding a line of ten zeros, and TimeLimit treats it as holding no date.
        If Dir(txt_path) = "" Then
            Call WriteTxt("0000000000", txt_path, OpenMode.Output)
        End If
        Dim txt_str As String
        txt_str = System.IO.File.ReadAllText(txt_path)
        ReadTxt = txt_str
    End Function
    ''' <summary>
    ''' The file number is fixed at 1, so only one file can be open through this routine at a time.
    ''' PrintLine adds a line break after str, and Output mode truncates an existing file first.
    ''' </summary>
    Public Sub WriteTxt(ByVal str As String, ByVal path As String, Optional ByVal flag As OpenMode = OpenMode.Output)

        '向文件中写入数据，这里用写入模式，如果要写入的文件已经存在，则将该文件原来的内容清除掉
        FileOpen(1, path, flag)  '第一个参数是文件相对于当前程序的程序号 ，
        '第二个参数是文件的路径名，当然文件的后缀名必须，第三个是打开文件的模式
        PrintLine(1, str)  '将变量str中的内容写入到文件中
        FileClose(1)  '关闭打开的文件

    End Sub
    ''' <summary>
    ''' The setting is a newline-separated list. The dictionary drops duplicates and keeps insertion
    ''' order, so removing and then re-adding an item moves it to the end. Example: "A\nB\nC" plus
    ''' "A" is saved as "B\nC\nA". An empty setting is replaced by AddText alone.
    ''' </summary>
    Public Sub AddTextToRegistry(ByVal Key As String, ByVal AddText As String)
        Dim mDic As Object = CreateObject("scripting.dictionary")
        Dim i As Integer
        Dim mText As String
        Dim mValue As String = mGetSetting(Key, "")
        Dim mList As Object
        If mValue <> "" Then
            mList = Split(mValue, vbLf)
            If UBound(mList) > -1 Then
                For i = 0 To UBound(mList)
                    ' RTrim strips trailing spaces so that entries differing only by padding are
                    ' merged.
                    mText = RTrim(mList(i))
                    mDic(mText) = 0
                Next
                If mDic.Exists(AddText) = True Then
                    mDic.Remove(AddText)
                End If
                mDic(AddText) = 0
                mSaveSetting(Key, Join(mDic.keys, vbLf))
            Else
                mSaveSetting(Key, AddText)
            End If
        Else
            mSaveSetting(Key, AddText)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the list without every entry equal to DeleteText, merging duplicates as it goes. An
    ''' error makes the routine exit silently and leaves the setting unchanged.
    ''' </summary>
    Public Sub DeleteRegistryText(ByVal Key As String, ByVal DeleteText As String)
        On Error GoTo L0
        Dim mDic As Object = CreateObject("scripting.dictionary")
        Dim i As Integer
        Dim mFound As Boolean
        Dim mText As String
        Dim mValue As String = mGetSetting(Key, "")
        Dim mList As Object
        If mValue <> "" Then
            mList = Split(mValue, vbLf)
            If UBound(mList) > -1 Then
                For i = 0 To UBound(mList)
                    mText = RTrim(mList(i))
                    ' A trailing NUL character is stripped before comparing, so an entry stored
                    ' with one still matches.
                    If Asc(Right(mText, 1)) = 0 Then
                        mText = Left(mText, Len(mText) - 1)
                    End If
                    If mText = DeleteText Then
                        mFound = True
                    Else
                        mDic(mText) = 0
                    End If
                Next
                ' When nothing remains the setting is saved as an empty string rather than being
                ' left with the deleted entry.
                If mDic.Count > 0 Then
                    mSaveSetting(Key, Join(mDic.keys, vbLf))
                Else
                    mSaveSetting(Key, "")
                End If
            End If
        End If
        Exit Sub
L0:
    End Sub
    ''' <summary>
    ''' Set by SetHotKey to the backup folder plus BackID.log. ReadTxt and WriteT use it through
    ''' TimeLimit, and Activation also writes it.
    ''' </summary>
    Public mBackUpPath As String  '备份的路径
    Public NewTime As String
    ''' <summary>
    ''' The two codes match when ID2 equals mGetResult(ID1). On a match it clears the stored end
    ''' date, resets the backup file and stores the new day count encoded with StrToNum. Both a
    ''' mismatch and any error fall through to L0 and show the failure message.
    ''' </summary>
    Public Sub Activation(ByVal ID1 As String, ByVal ID2 As String, ByVal mDay As String)
        On Error GoTo L0
        Reuse1 = False
        If ID2 = mGetResult(ID1) Then
            MsgBox(NumToStr("1034919758195261802523651105511461900084001350011400116001231384512136"), vbInformation, Nothing)
            Reuse1 = True
            mSaveSetting(NewID, "")
            Call WriteTxt("000000", mBackUpPath, OpenMode.Output)
            NewTime = ""
            ' The value is stored encoded, because TimeLimit decodes it with NumToStr before using
            ' Val.
            mSaveSetting(DayN, StrToNum(mDay))
            Exit Sub
        End If
L0:
        MsgBox(NumToStr("131021802219019103491975812106123971979618747"), vbInformation, Nothing)
    End Sub
    '参数1:根目录
    '参数2:文件类型
    '参数3:是否遍历子目录
    Private Sub FileSearchFso(ByVal myPath As String, Optional ByVal Category As String = ".+", Optional ByVal IsSub As Boolean = False, Optional ByVal IsFolder As Boolean = False)
        ' Adds the full path of each matching file to FileDic and skips names containing "~$". It
        ' recurses into subfolders when IsSub is set. When IsFolder is set and the pattern is the
        ' default ".+", each direct subfolder is also added with a trailing backslash, whether or
        ' not IsSub is set.
        Dim Fso, Fds As Object, f As Object, MyFiles As Object, F1
        Fso = CreateObject("scripting.filesystemobject")
        Fds = Fso.getfolder(myPath) '得到目录的对象
        MyFiles = Fds.Files '取了目录中的文件集合
        Dim Temp As String
        For Each f In MyFiles  '遍历文件对象
            Temp = f.Name
            ' The pattern is applied to the lower-cased name; callers pass a pattern that is
            ' already lower-cased.
            If Reg.RegexTest(LCase(Temp), Category) And InStr(Temp, "~$") = 0 Then '进行比较处理
                FileDic(myPath + "\" + Temp) = 0
                Debug.Print(Temp)
            End If
        Next
        For Each F1 In Fds.SubFolders  '遍历子目录
            If IsSub Then FileSearchFso(F1.Path, Category, IsSub, IsFolder)  '遍历子目录
            If IsFolder And Category = ".+" Then FileDic(myPath + "\" & F1.name & "\") = 0
        Next
    End Sub
    ''' <summary>
    ''' GetSub -1 asks the user, 1 means include subfolders, and any other value means do not. Only
    ''' a GetFolder of 1 lists folders. The result is the paths joined by newlines, or "" when none
    ''' match.
    ''' </summary>
    Public Function GetFolderListToStr(ByVal mFolderPath As String, Optional ByVal FileType As String = ".+", Optional ByVal GetSub As Integer = -1, Optional ByVal GetFolder As Integer = -1)
        Dim mGetSub As Boolean, mGetFolder As Boolean
        If GetSub = -1 Then
            If MsgBox("是否读取子文件夹的文件", vbInformation + vbYesNo) = vbYes Then mGetSub = True
        ElseIf GetSub = 1 Then
            mGetSub = True
        End If
        If GetFolder = 1 Then mGetFolder = True
        FileDic = CreateObject("scripting.dictionary", "")
        FileDic(0) = ""
        FileDic.RemoveAll()
        ' Turns wildcard extensions into a regex. Example: "*.xlsx" becomes "[.]xlsx".
        FileType = Replace(FileType, "*.", "[.]")
        '传递扩展名参数，格式为：“*.*”，表示所有格式文件
        Call FileSearchFso(mFolderPath, LCase(FileType), mGetSub, mGetFolder)
        If FileDic.Count > 0 Then
            GetFolderListToStr = Join(FileDic.keys, vbLf)
        Else
            GetFolderListToStr = ""
        End If
    End Function
    Public Function getFolderPath(Optional ByVal mTitle As String = "请选择文件夹") As String
        Dim mOpenPath, ShellApplication
        ShellApplication = CreateObject("Shell.Application")
        mOpenPath = ShellApplication.BrowseForFolder(0, mTitle, VK_CONTROL, 0)
        ' BrowseForFolder returns Nothing when the dialog is cancelled, and this function then
        ' returns "".
        If Not (mOpenPath Is Nothing) Then
            getFolderPath = mOpenPath.self.Path
        Else
            getFolderPath = ""
        End If
        ShellApplication = Nothing
    End Function
    Public Function getFilePath(Optional ByVal mTitle As String = "选定文件")
        ' With multi-select on, GetOpenFilename returns an array of paths, or False when the
        ' dialog is cancelled, so callers must check the type.
        getFilePath = xlApp.GetOpenFilename("EXCEl Files (*.xls*), *.xls*", 0, mTitle, , True)
    End Function
    Function GetToolsPath()
        ' Every call also decodes the three key and message names, so this must run before
        ' TimeLimit or Activation use NewID or DayN.
        NewID = NumToStr(UN)
        MsgN = NumToStr(Msg)
        DayN = NumToStr(DayID)
        GetToolsPath = System.AppDomain.CurrentDomain.BaseDirectory
    End Function
    ''' <summary>
    ''' Pure arithmetic on the number in mNum. Example: "1600" gives 100, then 500, then 242924,
    ''' then Int(13495.77) = 13495, returned as "13495". Text that is not numeric goes through Val
    ''' as 0 and gives "13468".
    ''' </summary>
    Public Function mGetResult(ByVal mNum As String) As String
        Dim mNum1 As Long
        mNum1 = Int(Val(mNum) / 16)
        mNum1 = mNum1 * 5
        mNum1 = mNum1 + 242424
        mNum1 = Int(mNum1 / 18)
        mGetResult = mNum1
    End Function
    Sub RunUseTool(ByVal mPath As String)
        Dim mBoolName As String, Mfun As String, mFunName As String, mPath1 As String
        ' Doubled backslashes are collapsed first. The macro then takes the workbook's base name.
        ' Example: "C:\T\Sum.xlsm" runs "'C:\T\Sum.xlsm'!Sum".
        mPath1 = Replace(mPath, "\\", "\")
        mFunName = getFileN(mPath1, 1)  '得到没有扩展名的文件名称
        Mfun = "'" + mPath1 + "'!" + mFunName
        mBoolName = getFileN(mPath1, 0)
        ' IsOpen looks the workbook up by file name with its extension, so the file is opened only
        ' when no workbook of that name is loaded.
        If Not IsOpen(mBoolName) Then xlApp.Workbooks.Open(mPath1)
        xlApp.Run(Mfun)
        ' The unmodified path is kept as the last used tool, and the ribbon button showing it is
        ' refreshed.
        mSaveSetting("LaseUsed", mPath)
        InvalidateButton("LastUse_Btn")
    End Sub
    Function IsOpen(ByVal mBookName As String) As Boolean
        On Error GoTo L0
        Dim iSHName As String
        ' The lookup raises an error when no workbook has that name; the handler then returns the
        ' default False.
        iSHName = xlApp.Workbooks(mBookName).Sheets(1).Name
        IsOpen = True
        Exit Function
L0:
        Exit Function
    End Function

    Public WorkKg As Boolean
    Public Reuse1 As Boolean
    Public FastMenuToolName As String
    Public mAppType As String
    Public Sub MsgBoxb(ByVal mText As String)
        MsgBox(mText, vbInformation, mTilte)
    End Sub
    Sub ShowToolMenu(ByVal MenuList As String, Optional ByVal mTag As String = "")
        ' Resume Next lets the Delete below fail harmlessly when no temporary bar exists yet.
        On Error Resume Next
        Dim mList
        Dim i As Int32
        Dim tmpt As String
        Dim bar As Object
        mList = Split(MenuList, vbLf)
        tmpt = "TmpCommandBar"
        With xlApp
            .CommandBars(tmpt).Delete()
            ' The bar is recreated on each call under the fixed name TmpCommandBar. Position 5
            ' makes it a popup, and Controls.Add(1) adds plain buttons.
            bar = .CommandBars.Add(tmpt, 5)
            With bar
                For i = 0 To UBound(mList)
                    With .Controls.Add(1)
                        tmpt = mList(i)
                        '后面的如果加一个属性可以控制显示，添加标识用户显示
                        If tmpt Like "---*" Then
                            .Enabled = False
                        End If
                        .Caption = tmpt
                        .onAction = "Excel工具.xla!'FastMenu'"
                        ' Each button calls FastMenu in the xla. The Tag holds either the shared
                        ' mTag or the button's own caption, and FastMenu uses it to tell the
                        ' entries apart.
                        If mTag <> "" Then
                            .Tag = mTag
                        Else
                            .Tag = tmpt
                        End If
                    End With
                Next
                .ShowPopup()  '在鼠标指针的位置显示命令栏
            End With
        End With
    End Sub
    ''' <summary>
    ''' Builds a popup of file paths that open through the OpenPath macro. A leading "★" gets face
    ''' 482 and is removed from the caption and tag. Entries starting with "+" are disabled and get
    ''' no action.
    ''' </summary>
    Sub ShowFilelMenu(ByVal MenuList As String, ByVal Faceid As Long)
        On Error Resume Next
        Dim mList
        Dim i As Int32
        Dim tmpt As String
        Dim bar As Object
        Dim newFileName As String
        mList = Split(MenuList, vbLf)
        tmpt = "TmpCommandBar"
        With xlApp
            .CommandBars(tmpt).Delete()
            bar = .CommandBars.Add(tmpt, 5)
            With bar
                For i = 0 To UBound(mList)
                    With .Controls.Add(1)
                        tmpt = mList(i)
                        newFileName = Replace(tmpt, "★", "")
                        If newFileName Like "*\*" Then
                            ' Path captions show the first two characters and the file name.
                            ' Example: "C:\Data\a.xlsx" becomes "C:> a.xlsx".
                            .Caption = Left(newFileName, 2) & "> " & getFileN(newFileName, 0)
                        Else
                            .Caption = newFileName
                        End If
                        If tmpt Like "+*" Then
                            '后面的如果加一个属性可以控制显示，添加标识用户显示
                            .Enabled = False
                        Else
                            If tmpt Like "★*" Then
                                .Faceid = 482
                            Else
                                .Faceid = Faceid
                            End If
                            .onAction = "Excel工具.xla!'OpenPath'"
                            .Tag = newFileName
                        End If
                    End With
                Next
                .ShowPopup()  '在鼠标指针的位置显示命令栏
            End With
        End With
    End Sub
    ''' <summary>
    ''' Each item of ToolListDic is a six-element array: name, macro, tooltip, tag, enabled flag and
    ''' face id text. Disabled items start a new group. Items with no face id take their picture
    ''' from ico\&lt;name&gt;.jpg, converted by CovertImage.Convert. Resume Next keeps the loop
    ''' going if an image fails to load.
    ''' </summary>
    Sub ShowToolListMenu(ByVal ToolListDic)
        On Error Resume Next
        Dim tmpt As String = "TmpCommandBar"
        Dim bar As CommandBar
        Dim ToolPath As String
        ToolPath = GetToolsPath() & "ico\"
        Dim mImagePath As String
        Dim soTool As Object, mToolName, mToolButtonName, mToolTips, mToolTag, mImage As String, ShowImage As Boolean
        Dim mPicture As stdole.IPictureDisp
        Dim mIcon As System.Drawing.Image
        Dim mButton As CommandBarButton
        With xlApp
            .CommandBars(tmpt).Delete()
            bar = .CommandBars.Add(tmpt, 5)
            With bar
                For Each soTool In ToolListDic.items
                    mToolName = soTool(0)
                    mToolButtonName = soTool(1)
                    mToolTips = soTool(2)
                    mToolTag = soTool(3)
                    ShowImage = soTool(4)
                    mImage = soTool(5)
                    ' An empty macro name falls back to the shared FastMenu handler.
                    If mToolButtonName = "" Then mToolButtonName = "Excel工具.xla!'FastMenu'"
                    mImagePath = ToolPath & mToolName & ".jpg"
                    mButton = .Controls.Add(MsoControlType.msoControlButton)
                    With mButton
                        .Caption = mToolName
                        .OnAction = mToolButtonName
                        .TooltipText = mToolTips
                        .Tag = mToolTag
                        .Enabled = ShowImage
                        If Not ShowImage Then
                            .BeginGroup = True
                        End If
                        If mImage <> "" Then
                            .FaceId = Val(mImage)
                            If mToolName Like "★*" Then .FaceId = 482
                        Else
                            mIcon = System.Drawing.Image.FromFile(mImagePath)
                            mPicture = CovertImage.Convert(mIcon)
                            mIcon.Dispose()
                            .Picture = mPicture
                        End If
                    End With
                Next
                .ShowPopup()
            End With
        End With
    End Sub
    Private Sub CommandBtn_Click(ByVal control As CommandBarButton, ByRef cancel As Boolean)
        ' Sends the button's Tag through RunMacro, so modifier keys held during the click still
        ' choose what happens.
        RunMacro(control.Tag, 0)
    End Sub
    ''' <summary>
    ''' Shows a non-modal Message form 20 px below and right of the pointer and moves it back inside
    ''' the primary screen. Example: screen width 1920, pointer x 1800, form width 300 gives Left
    ''' 1820, which overflows, so Left becomes 1920 − 300 − 20 = 1600.
    ''' </summary>
    Sub Msgboxa(ByVal mMessageT As String, Optional ByVal mTime As Integer = 1)
        Dim MySF As New Message
        Dim ScreenWidth As Integer, ScreenHeight As Integer
        ' Screen updating is switched back on before the form is shown.
        xlApp.ScreenUpdating = True
        Dim MyMousePos As POINTAPI
        GetCursorPos(MyMousePos)
        ScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ScreenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        TimeCount = mTime
        With MySF
            ' Messages under 15 characters are padded with four leading spaces.
            If Len(mMessageT) < 15 Then mMessageT = "    " & mMessageT
            .Top = MyMousePos.y + 20
            .Left = MyMousePos.x + 20
            .MessageText.Text = mMessageT
            .Width = .MessageText.Width
            .Height = .MessageText.Height
            If .Left + .Width > ScreenWidth Then .Left = ScreenWidth - .Width - 20
            If .Top + .Height > ScreenHeight Then .Top = ScreenHeight - .Height - 20
            .Show()
        End With
    End Sub
    Public xmlAddress As String
    Public xmlRng
    Public newTables
    Sub SaveToXmlRng(ByVal Rng)
        If Not (Rng Is Nothing) Then
            ' Inner quotes are doubled, so the address reaches the xla macro as a quoted string
            ' argument. A Nothing range makes no call.
            xlApp.Run("Excel工具.xla!'SaveToXmlRng(""" & Rng.address & """) '")
        End If
    End Sub
    Sub RunXlaTool(ByVal ToolName As String)
        xlApp.Run("Excel工具.xla!'" & ToolName & " '")
    End Sub
    ''' <summary>
    ''' The third field of a name of the form a‖b‖c is an idMso. It is executed only when the ribbon
    ''' reports it as enabled; example: "A‖B‖C" runs ExecuteMso("C"). The full name is then recorded
    ''' as the last used tool.
    ''' </summary>
    Sub RunExcelTool(ByVal ToolName As String)
        Dim MyString As String
        MyString = Split(ToolName, "‖")(2)
        Dim str As String
        Dim st As New Diagnostics.StackTrace(True)
        Dim sf As Diagnostics.StackFrame = st.GetFrame(1)
        str = sf.GetMethod.Name
        Dim xlsCommandBars As Microsoft.Office.Core.CommandBars
        xlsCommandBars = xlApp.CommandBars
        If xlsCommandBars.GetEnabledMso(MyString) = True Then
            xlsCommandBars.ExecuteMso(MyString)
        End If
        xlsCommandBars = Nothing
        mSaveSetting("LaseUsed", ToolName)
        InvalidateButton("LastUse_Btn")
    End Sub
    Sub SetOnUndo()
        On Error GoTo L0
        ' Registers the undo menu text with the xla's GetXmlRng as the undo handler; a failure
        ' here is ignored.
        xlApp.OnUndo("撤消修改", "Excel工具.xla!GetXmlRng")
        Exit Sub
L0:
    End Sub
    Public Sub ViewToolHelp(ByVal mToolName As String)
        On Error GoTo L0
        ' Loads help\<tool>.png into the help form. A missing help folder gives one message, and a
        ' failure to load the image goes to L0 and gives the message with the tool name. The
        ' scroll position is set after Show.
        Dim mForm As New help
        Dim HelpPath As String = GetToolsPath() & "help\"
        If Dir(HelpPath, vbDirectory) <> "" Then
            With mForm
                .Tag = mToolName
                .help_pic.Image = System.Drawing.Image.FromFile(HelpPath & mToolName & ".png")
                .Show()
                .Panel1.AutoScrollPosition = New System.Drawing.Point(-30, -30)
            End With
        Else
            Msgboxa("未找到对应的帮助文件", 1)
        End If
        Exit Sub
L0:
        Msgboxa(mToolName & " 未找到对应的帮助文件", 1)
    End Sub
    Public Sub OpenFolder(ByVal FolderPath As String)
        ' A null verb makes ShellExecute perform the default action for the path, which opens a
        ' folder in Explorer.
        ShellExecute(0, vbNullString, FolderPath, vbNullString, vbNullString, vbNormalFocus)
    End Sub
    Private Declare Function ShellExecute Lib "shell32.dll" _
    Alias "ShellExecuteA" _
    (ByVal hwnd As Integer, _
     <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpOperation As String, _
     <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, _
     <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpParameters As String, _
     <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpDirectory As String, _
     ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' Encodes each character as Abs(Asc(c)) + 15, zero-padded to five digits by Excel's TEXT
    ''' function, so xlApp must be bound. Example: "z" (122) becomes "00137". NumToStr reverses it.
    ''' Double-byte characters have negative Asc codes, and Abs removes the sign.
    ''' </summary>
    Public Function StrToNum(ByVal mStr As String) As String
        Dim mBeginInt As Integer, mEndInt As Integer, mNewStr As String
        mEndInt = Len(mStr)
        For mBeginInt = 1 To mEndInt
            mNewStr = Mid(mStr, mBeginInt, 1)
            StrToNum = StrToNum + xlApp.WorksheetFunction.Text(Math.Abs(Asc(mNewStr)) + 15, "00000")
        Next
    End Function
    ''' <summary>
    ''' Returns the text of the first embedded resource whose name matches case-insensitively, or
    ''' Nothing when none matches.
    ''' </summary>
    Function GetResourceText1(ByVal resourceName As String) As String
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As IO.StreamReader = New IO.StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' myType chooses the part. Example: "C:\T\Book.xlsx" gives 0 "Book.xlsx", 1 "Book", 2 "xlsx",
    ''' 3 "C:", 4 "C:\T". Other types give "", and an error gives the string "False".
    ''' </summary>
    Function getFileN(ByVal filePath As String, Optional ByVal myType As Byte = 0) As String
        On Error GoTo L0
        Dim fso
        fso = CreateObject("Scripting.FileSystemObject", "")
        getFileN = ""
        Select Case myType
            Case 0
                getFileN = fso.getFileName(filePath)
            Case 1
                getFileN = fso.GetBaseName(filePath)
            Case 2
                getFileN = fso.GetExtensionName(filePath)
            Case 3
                getFileN = fso.GetDriveName(filePath)
            Case 4
                getFileN = fso.GetParentFolderName(filePath)
            Case Else
                getFileN = ""
        End Select
        Exit Function
L0:
        getFileN = "False"
    End Function
    ''' <summary>
    ''' Each line is name|label|OnKey code. A stored list replaces the defaults, and only lines with
    ''' exactly three fields are bound, each to the xla's RunOnKey with the quoted tool name. F8 is
    ''' always bound to RecentlyUsed.
    ''' </summary>
    Sub SetHotKey()
        Dim sHotKey As String, strArr As Object, keyArr As Object, tmpK As String
        sHotKey = "智能加边框|Ctrl+Shift+{A}|^+{A}" & vbCrLf
        sHotKey = sHotKey & "自动筛选|Ctrl+{Q}|^{Q}" & vbCrLf
        sHotKey = sHotKey & "复制单元格内容为纯文本|Ctrl+Shift+{C}|^+{C}" & vbCrLf
        sHotKey = sHotKey & "打开当前表格所在文件夹|Ctrl+{F12}|^{F12}" & vbCrLf
        sHotKey = sHotKey & "多功能筛选|Ctrl+Shift{Q}|^+{Q}" & vbCrLf
        sHotKey = sHotKey & "快速选择到最后一行|Ctrl+Shift+{Down}|^+{Down}" & vbCrLf
        sHotKey = sHotKey & "快速查找|Ctrl+Shift+{F}|^+{F}"
        tmpK = mGetSetting("已设快捷键", sHotKey)
        ' Sets mBackUpPath as a side effect, which may prompt for a folder. If no path is chosen
        ' it becomes "\BackID.log".
        mBackUpPath = GetBackupPath() & "\BackID.log"
        If tmpK <> "" Then
            keyArr = Split(tmpK, vbCrLf)
            Dim i As Int32, tmpS As String, hotKeyC As String
            For i = 0 To UBound(keyArr)
                strArr = Split(keyArr(i), "|")
                If UBound(strArr) = 2 Then
                    tmpS = Chr(34) & strArr(0) & Chr(34)
                    hotKeyC = LCase(strArr(2))
                    xlApp.OnKey(hotKeyC, "Excel工具.xla!'RunOnKey " & tmpS & "'")
                End If
            Next
        End If
        xlApp.OnKey("{F8}", "Excel工具.xla!RecentlyUsed")
    End Sub
    Public BackUpTime As Integer
    ''' <summary>
    ''' Reads five digits at a time and subtracts 15. Values over 1000 are negated, undoing
    ''' StrToNum's Abs for double-byte characters. Example: "00137" gives 122, "z". A final group
    ''' shorter than five digits is still read.
    ''' </summary>
    Function NumToStr(ByVal Num As String) As String
        Dim mLen As Integer, mStr As String, vNum As Long, mChar As String
        Dim i As Integer
        mLen = Len(Num)
        For i = 1 To mLen Step 5
            vNum = Val(Mid(Num, i, 5)) - 15
            If vNum > 1000 Then
                vNum = -vNum
            End If
            mChar = Chr(vNum)
            mStr = mStr & mChar
        Next
        NumToStr = mStr
    End Function
    ''' <summary>
    ''' Encodes the value and overwrites the backup file; mBackUpPath must already be set.
    ''' </summary>
    Sub WriteT(ByVal mTime1 As String)
        Call WriteTxt(StrToNum(mTime1), mBackUpPath, OpenMode.Output)
    End Sub
    ''' <summary>
    ''' Must parse the same default and stored list as SetHotKey. OnKey with no macro returns each
    ''' key to Excel's normal behaviour, so any key left out would stay bound.
    ''' </summary>
    Sub RestHotKey()
        Dim sHotKey As String, strArr As Object, keyArr As Object, tmpK As String
        sHotKey = "智能加边框|Ctrl+Shift+{A}|^+{A}" & vbCrLf
        sHotKey = sHotKey & "自动筛选|Ctrl+{Q}|^{Q}" & vbCrLf
        sHotKey = sHotKey & "复制单元格内容为纯文本|Ctrl+Shift+{C}|^+{C}" & vbCrLf
        sHotKey = sHotKey & "打开当前表格所在文件夹|Ctrl+{F12}|^{F12}" & vbCrLf
        sHotKey = sHotKey & "多功能筛选|Ctrl+Shift{Q}|^+{Q}" & vbCrLf
        sHotKey = sHotKey & "快速选择到最后一行|Ctrl+Shift+{Down}|^+{Down}" & vbCrLf
        sHotKey = sHotKey & "快速查找|Ctrl+Shift+{F}|^+{F}"
        tmpK = mGetSetting("已设快捷键", sHotKey)
        If tmpK <> "" Then
            keyArr = Split(tmpK, vbCrLf)
            Dim i As Int32, hotKeyC As String
            For i = 0 To UBound(keyArr)
                strArr = Split(keyArr(i), "|")
                If UBound(strArr) = 2 Then
                    hotKeyC = LCase(strArr(2))
                    xlApp.OnKey(hotKeyC)
                End If
            Next
        End If
        xlApp.OnKey("{F8}")
    End Sub
    ''' <summary>
    ''' Uses the stored path first. Otherwise it uses D:\Backup when drive D exists, or asks for a
    ''' folder and appends \Backup. The folder is created if missing and saved as the setting.
    ''' Cancelling or any error returns "".
    ''' </summary>
    Function GetBackupPath() As String
        On Error GoTo L0
        Dim BackupPath As String
        BackupPath = mGetSetting("参数设置_自动备份路径", "")
        GetBackupPath = ""
        If BackupPath = "" Then
            If Dir("d:", vbDirectory) = "" Then
                BackupPath = getFolderPath("请选择一个自动备份保存路径")
                If BackupPath <> "" Then BackupPath = BackupPath & "\Backup"
            Else
                BackupPath = "D:\Backup"
            End If
        End If
        If BackupPath <> "" Then
            If Dir(BackupPath, vbDirectory) = "" Then
                MkDir(BackupPath)
            End If
            mSaveSetting("参数设置_自动备份路径", BackupPath)
            GetBackupPath = BackupPath
        Else
            Exit Function
        End If
        Exit Function
L0:
        GetBackupPath = ""
    End Function
    '复制到剪贴板
    Sub CopyToClipbox(ByVal strText As String)
        ' Clipboard.SetText throws for an empty string, and needs an STA thread.
        System.Windows.Forms.Clipboard.SetText(strText)
    End Sub
    Sub InvalidateButton(ByVal ControlId As String)
        ' Makes the ribbon query its callbacks for that control again, which refreshes its label,
        ' image or state.
        ExcelToolRibbon.ExvelRibbonUI.InvalidateControl(ControlId)
    End Sub
    ''' <summary>
    ''' Keeps the end date in two places: the setting under NewID as plain yyyymmdd, and the backup
    ''' file in encoded form. On a first run, with both empty, it stores today plus the configured
    ''' days. When only one exists it is copied to the other. When both exist, the earlier date
    ''' overwrites the later one. WorkKg becomes False when the file's date is before today.
    ''' </summary>
    Public Sub TimeLimit()
        On Error GoTo L0
        WorkKg = True
        Dim mDays As Integer
        Dim mAppRng As Object
        Dim mEndTime As String = mGetSetting(NewID, "")
        ' The day count is stored encoded and decoded before Val.
        mDays = Val(NumToStr(mGetSetting(DayN, "0006400068")))
        mAppRng = mNewShare.GetAppRng()
        Dim mToday As String
        Dim mBackTime As String = ReadTxt(mBackUpPath)
        If mBackTime <> "0000000000" Then
            mBackTime = NumToStr(mBackTime)
        End If
        If mEndTime = "" And Val(mBackTime) = 0 Then
            ' Excel's TEXT with "yyyymmdd" gives an eight-digit date, so dates compare correctly
            ' as numbers.
            mEndTime = xlApp.WorksheetFunction.Text(Now.AddDays(mDays), "yyyymmdd")
            mSaveSetting(NewID, mEndTime)
            NewTime = mTilte
        End If
        If mEndTime = "" And Val(mBackTime) > 0 Then
            mSaveSetting(NewID, mBackTime)
            NewTime = mBackTime
        End If
        If Not (mEndTime = "") And Val(mBackTime) = 0 Then
            WriteT(mEndTime)
            NewTime = mEndTime
        End If
        If Val(mEndTime) > 0 AndAlso Val(mEndTime) < Val(mBackTime) Then
            WriteT(mEndTime)
            NewTime = mEndTime
        End If
        If Val(mBackTime) > 0 AndAlso Val(mEndTime) > Val(mBackTime) Then
            mSaveSetting(NewID, mBackTime)
            NewTime = mBackTime
        End If
        mToday = xlApp.WorksheetFunction.Text(Now, "yyyymmdd")
        ' mBackTime still holds the file's value as read at the start, so a date written earlier
        ' in this call is only checked on the next call.
        If Val(mBackTime) > 0 And Val(mBackTime) < Val(mToday) Then
            WorkKg = False
        End If
' Any error lands here and leaves WorkKg at the True set on entry.
L0:
    End Sub
    ''' <summary>
    ''' Always returns False. Its only visible effect is showing ToolsName's form with a random
    ''' code.
    ''' </summary>
    Function Reuse() As Boolean
        Dim RecordCode As String, FileName As String, Tools As New ToolsName
        Randomize()
        Reuse = False
        ' Rnd is below 1, so the code lies between 500000 and just over 1000500000. TEXT pads it
        ' to at least nine digits. Example: Rnd 0.25 gives "250500000".
        RecordCode = xlApp.WorksheetFunction.Text(Rnd() * 1000000000 + 500000, "000000000")
        FileName = "12365154011512519019103491" & "975817738"
        Dim mTime As String
        mTime = "1437220286138881540119019103491" & "975817738" & "18541181991026410800236511982120286102641"
        mTime = mTime & "080013102180221901910349197581565213078110611236515401164131641319305"
        mTime = mTime
        Tools.ShowAmountForm(RecordCode)
    End Function
    ''' <summary>
    ''' Runs TimeLimit first, then dispatches by the form of the name, as RunMacro does. A plain
    ''' name is recorded as recently used and called as a ToolsName method by late binding. It
    ''' becomes the last used tool only if it is listed in ToolListDic and is not the backup tool.
    ''' </summary>
    Public Sub RunTool(ByVal mName As String)
        On Error GoTo L0
        Call TimeLimit()
        If mName Like "*\*" Then
            RunUseTool(mName)
        ElseIf mName Like "*‖*‖*" Then  'Office自带的工具
            RunExcelTool(mName)
        Else
            AddTextToRegistry("RecentUse_ToolName", mName)
            Dim mTools As New ToolsName
            ' CallByName needs an exact public method name; a wrong name raises an error, which is
            ' shown as a message.
            Call CallByName(mTools, mName, vbMethod)
            If mName <> "备份打开的表格" Then
                If IsArray(ExcelToolRibbon.ToolListDic(mName)) Then
                    mSaveSetting("LaseUsed", mName)
                    InvalidateButton("LastUse_Btn")
                End If
            End If
        End If
        Exit Sub
L0:
        If Err.Number <> 0 Then Msgboxa(Err.Description)
    End Sub
    ''' <summary>
    ''' Lists every cell address column by column within each area, areas in order, joined by
    ''' commas. Example: A1:B2 gives "A1,A2,B1,B2". The Mid call drops the leading comma.
    ''' </summary>
    Public Function GetAddressToArr(ByVal mRng As Object) As String
        Dim mRow As Long, mCol As Integer, mColCount As Integer
        Dim mRowCount As Long
        Dim mLetter As String, mAddress As String, mResult As String
        Dim mArea As Object
        Dim mFirstCol As Integer
        Dim mFirstRow As Long
        For Each mArea In mRng.Areas
            With mArea
                mAddress = .Address
                mRowCount = .Rows.Count
                mColCount = .Columns.Count
                mFirstRow = .Cells(1).Row
                mFirstCol = .Cells(1).Column
            End With
            For mCol = mFirstCol To mFirstCol + mColCount - 1
                mLetter = NumToLetter(mCol)
                For mRow = mFirstRow To mFirstRow + mRowCount - 1
                    mResult = mResult & "," & mLetter & mRow
                Next
            Next
        Next
        GetAddressToArr = Mid(mResult, 2, Len(mResult))
    End Function
    ''' <summary>
    ''' Converts with bijective base 26, where a remainder of 0 means Z. Example: 28 gives remainder
    ''' 2 "B", then (28−2)/26 = 1 gives "A", so "AB". 26 gives "Z". Values below 1 give "".
    ''' </summary>
    Public Function NumToLetter(ByVal Num As Long) As String
        Dim mMod As Long
        If Num < 1 Then
            NumToLetter = ""
        Else
            Do
                mMod = Num Mod 26
                If mMod = 0 Then mMod = 26
                NumToLetter = Chr(64 + mMod) & NumToLetter
                Num = (Num - mMod) / 26
            Loop While Num > 0
        End If
    End Function
    Public Function GetImage(ByVal MyIPicture As stdole.IPictureDisp) As System.Drawing.Image
        ' Only type 1 (bitmap) pictures can be converted through their handle and palette; any
        ' other type throws.
        If MyIPicture.Type = 1 Then
            Return System.Drawing.Image.FromHbitmap(CType(MyIPicture.Handle, IntPtr), CType(MyIPicture.hPal, IntPtr))
        Else
            Throw New ArgumentException("Image not supported")
        End If
    End Function
    ''' <summary>A copy of the picture in a file, so the file is not kept open.</summary>
    Public Function LoadImageCopy(ByVal path As String) As System.Drawing.Image
        Using img = System.Drawing.Image.FromFile(path)
            Return New System.Drawing.Bitmap(img)
        End Using
    End Function
    ''' <summary>
    ''' Keeps a most-recent-first list of at most 20 items. A new item goes to the front, and when
    ''' the list is full the 20th is dropped first. An existing item is moved to the front. Example:
    ''' ["B","A"] plus "A" becomes ["A","B"].
    ''' </summary>
    Public Sub UpdateList(ByRef oList As List(Of String), ByVal oItem As String)
        If Not oList.Contains(oItem) Then
            If oList.Count = 20 Then oList.RemoveAt(19)
            oList.Insert(0, oItem)
        Else
            oList.Remove(oItem)
            oList.Insert(0, oItem)
        End If
    End Sub
    Public Sub 显示标签()
        Dim mFormTop As formTop
        ' When the side-label setting is on, the first call creates the label form owned by
        ' Excel's window and later calls only reload its list. When the setting is off the form is
        ' disposed and cleared. ToolBarIsShow changes only when a form existed.
        If mGetSetting("显示侧边标签", False) = True Then
            If newTables Is Nothing Then
                mFormTop = New formTop(Globals.ThisAddIn.Application.Hwnd)
                newTables = New 标签
                mFormTop.Show(CType(newTables, System.Windows.Forms.Form))
            Else
                newTables.加载列表()
            End If
            ToolBarIsShow = True
        Else
            If Not newTables Is Nothing Then
                newTables.Dispose()
                newTables = Nothing
                ToolBarIsShow = False
            End If
        End If
    End Sub
    Public Sub RefreshMenus()
        ' Rebuilds the cell, column, row and sheet-tab right-click menus, each from its own stored
        ' list.
        RefreshMenu("cell", "单元格右键")
        RefreshMenu("column", "整列右键")
        RefreshMenu("row", "整行右键")
        RefreshMenu("ply", "工作表标签右键")
    End Sub
    ''' <summary>
    ''' Deletes every control on the bar that has a tag, including the buttons added here on earlier
    ''' calls, then adds one button per stored line. Captions come from the path's base name, the
    ''' first ‖ field or the text itself, and icons from ico\&lt;caption&gt;.jpg. Resume Next keeps
    ''' going when an icon is missing.
    ''' </summary>
    Public Sub RefreshMenu(ByVal MenuName As String, ByVal MenuKey As String)
        On Error Resume Next
        Dim i As Integer
        Dim mControl As Object
        Dim mTag As String, mCaption As String, mImagePath As String, mMenuText As String
        Dim mList As Object
        Dim mButton As CommandBarButton
        Dim mIcon As System.Drawing.Image
        For Each mControl In xlApp.CommandBars(MenuName).Controls
            mTag = mControl.tag
            If mTag <> "" Then
                mControl.Delete()
            End If
        Next
        mMenuText = mGetSetting("Excel工具-" & MenuKey, "")
        If mMenuText <> "" Then
            mList = Split(mMenuText, vbLf)
            With xlApp.CommandBars(MenuName)
                For i = 0 To UBound(mList)
                    mTag = mList(i)
                    If mTag Like "*\*" Then
                        mCaption = getFileN(mTag, 1)
                    ElseIf mTag Like "*‖*" Then
                        mCaption = Split(mTag, "‖")(0)
                    Else
                        mCaption = mTag
                    End If
                    mImagePath = GetToolsPath() & "ico\" & mCaption & ".jpg"
                    mButton = .Controls.Add(MsoControlType.msoControlButton)
                    With mButton
                        .Caption = mCaption
                        .Tag = mTag
                        .OnAction = "Excel工具.xla!'FastMenu'"
                        mIcon = System.Drawing.Image.FromFile(mImagePath)
                        .Picture = CovertImage.Convert(mIcon)
                        mIcon.Dispose()
                    End With
                Next
            End With
        End If
    End Sub
    Public Sub ShowFastMenu()
        ' The fixed options menu; RunMacro sets FastMenuToolName before this so that FastMenu
        ' knows which tool the choice applies to.
        ShowToolMenu("设置快捷键" & vbLf & "添加到右键菜单" & vbLf & "---批量运行工具 ▼" & vbLf & "在当前表格中所有工作表中运行" & vbLf & "在文件夹中所有表格中运行")
    End Sub
    ''' <summary>
    ''' Built-in commands get "◆" plus their first ‖ field, and paths get their base name. With
    ''' GetShort, names over five characters keep three leading and two trailing characters.
    ''' Example: "abcdefg" becomes "abc…fg".
    ''' </summary>
    Public Function GetToolShortName(ByVal LongName As String, Optional ByVal GetShort As Boolean = False) As String
        Dim mName As String
        If LongName Like "*‖*‖*" Then
            mName = "◆" & Split(LongName, "‖")(0)
        ElseIf LongName Like "*\*" Then
            mName = getFileN(LongName, 1)
        Else
            mName = LongName
        End If
        If GetShort Then
            If Len(mName) > 5 Then mName = Left(mName, 3) & "…" & Right(mName, 2)
        End If
        Return mName
    End Function
    ''' <summary>
    ''' Returns element 3 of the tool's entry in ToolListDic, or "" when the tool is not listed.
    ''' </summary>
    Public Function GetToolDescription(ByVal mName As String) As String
        Dim mTool As Object
        mTool = ExcelToolRibbon.ToolListDic()(mName)
        If IsArray(mTool) Then
            Return mTool(3)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Returns the full path of the first file in a clipboard file list, or "" when the clipboard
    ''' holds no files or the list is empty.
    ''' </summary>
    Public Function GetClipboardFilePath() As String
        Dim mData As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
        Dim mFiles() As String = Nothing
        Dim mPath As String = ""
        Dim mFullPath As String
        If mData.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then mFiles = CType(mData.GetData(System.Windows.Forms.DataFormats.FileDrop), String())
        If mFiles Is Nothing Then
            Return ""
        ElseIf mFiles.Length < 1 Then
            Return ""
        Else
            mFullPath = System.IO.Path.GetFullPath(mFiles(0).ToString())
            Return mFullPath
        End If
    End Function
End Module
