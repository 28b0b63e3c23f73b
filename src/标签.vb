' A borderless floating toolbar for the Excel add-in: on load it restores its saved screen
' position and calls 加载列表, which rebuilds the strip from the line-feed-separated "UseToolName"
' setting. Each tool button keeps its tool name in Tag, and clicking it passes that name to
' RunMacro. A leading "移动" button lets the user drag the window, and a "最近▼" button plus an
' optional last-used button are always appended at the end. Position is stored under keys built
' from the form's Name, so load and drag agree on them.
Imports System.Windows.Forms
Imports System.Timers 

Public Class 标签
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpOperation As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpParameters As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Private Declare Function SetActiveWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    Dim IcoPath
    Dim ShowTime As Long

    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const WM_LBUTTONDOWN As Integer = &H201
    Const WM_SETICON As Integer = 128
    Const HTCAPTION As Integer = 2
    Private Const WM_CLOSE As Integer = &H10
    Private Const WM_QUERYENDSESSION As Integer = &H11
    Private Const WM_QUIT As Integer = &H12
    Private Const WM_DISTORY As Integer = &H2      '退出消息

    Dim mButton As System.Windows.Forms.MouseEventArgs
    Dim mToolName As String
    ''' <summary>
    ''' Shared background for the form and every button it creates.
    ''' </summary>
    Dim mColor As Color = Color.WhiteSmoke
    Private Sub 标签_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
            .MaximizeBox = False
            .MinimizeBox = False

            .FormBorderStyle = 0

            ' Prefix for the "_Left"/"_Top" setting keys, read here and written by the drag
            ' handler.
            mToolName = .Name

            .BackColor = mColor
        End With
        Dim Left As Long = Val(mGetSetting(mToolName & "_Left", 0))
        Dim Top As Long = Val(mGetSetting(mToolName & "_Top", 0))

        ' A saved position is applied only when Left is above 0, so a missing setting (default 0)
        ' or a window saved at x ≤ 0 keeps the Windows default location, including its Top.
        If Left > 0 Then
            Me.Left = Left
            Me.Top = Top
        End If
        With ToolStrip1

            .ImageList = Me.ImageList1
        End With

        加载列表()
    End Sub

    Public Sub 加载列表()
        ' Any failing step, such as a missing icon file or an unknown tool name, is skipped and
        ' the loop goes on to the next entry.
        On Error Resume Next
        ' Without an open workbook the strip is left as it was and not rebuilt.
        If xlApp.Workbooks.Count = 0 Then Exit Sub
        Dim sBookName As String = xlApp.ActiveWorkbook.FullName
        Dim jsQuickLsitIco, jsQuickLsiName
        jsQuickLsitIco = CreateObject("scripting.dictionary")
        jsQuickLsiName = CreateObject("scripting.dictionary")

        Dim i As Integer
        Dim filename As String, FileTypeName As String, Ext As String, filename1 As String, AllTypeName As String, ToolName
        Dim allTypeList = ExcelToolRibbon.ToolListDic

        AllTypeName = mGetSetting("UseToolName")
        Dim menui As Long

        Dim ToolstripButton1 As ToolStripButton
        With ToolStrip1
            ' Items and images are cleared first, so repeated calls rebuild the strip rather than
            ' appending to it.
            .Items.Clear()
            ImageList1.Images.Clear()
            Dim num As Integer
            If AllTypeName <> "" Then

                Dim AllTypeNameArray
                AllTypeNameArray = Split(AllTypeName, vbLf)

                ToolstripButton1 = New ToolStripButton
                With ToolstripButton1

                    .ToolTipText = "鼠标按住拖动可以移动"
                    .ImageKey = ""
                    .Text = "移动"
                    .BackColor = mColor
                    AddHandler .MouseDown, AddressOf ToolStripButton1_MouseDown

                    AddHandler .MouseMove, AddressOf ToolStripButton1_MouseMove
                End With
                .Items.Add(ToolstripButton1)


                ' Each entry becomes one image-only button whose icon is stored in ImageList1
                ' under the entry's full name.
                For i = 0 To UBound(AllTypeNameArray)
                    filename = AllTypeNameArray(i)
                    filename1 = GetToolShortName(filename)
                    ' A known tool maps to an array whose index 2 and 3 give the extension and
                    ' type label.
                    ToolName = allTypeList(filename)
                    If IsArray(ToolName) Then
                        num += 1
                        ' Only entries found in the dictionary are counted, and the loop stops
                        ' when the 40th is reached, so at most 39 known tools are shown.
                        If num = 40 Then Exit For
                        Ext = ToolName(2)
                        FileTypeName = ToolName(3)


                    Else
                        FileTypeName = filename
                    End If
                    ' Entries shaped like "a‖b‖c" are Excel built-ins: the third field is the
                    ' imageMso id used for a 16×16 icon, and the second field is used for the
                    ' tooltip label.
                    If filename Like "*‖*‖*" Then
                        Ext = Split(filename, "‖")(2)
                        FileTypeName = "<Excel本身功能>" & Split(filename, "‖")(1)

                        Dim p1 As stdole.IPictureDisp
                        p1 = xlApp.CommandBars.GetImageMso(Ext, 16, 16)
                        ImageList1.Images.Add(filename, GetImage(p1))
                    Else
                        ' Any name containing a backslash shares the xla icon. Other names load
                        ' "<name>.jpg" from the tools' ico folder.
                        If filename Like "*\*" Then
                            IcoPath = GetToolsPath() & "\ico\" & "xla" & ".jpg"
                        Else
                            IcoPath = GetToolsPath() & "\ico\" & filename & ".jpg"
                        End If
                        ImageList1.Images.Add(filename, LoadImageCopy(IcoPath))

                    End If

                    ToolstripButton1 = New ToolStripButton

                    With ToolstripButton1
                        ' Only the first two characters of the short name are used as button text.
                        .Text = filename1(0) & filename1(1)
                        .Tag = filename
                        .ToolTipText = filename1 + vbLf + FileTypeName
                        .ImageKey = filename
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        menui = .Width * 1.5
                        .BackColor = mColor

                        AddHandler .Click, AddressOf ToolStripSplitButton1_Click
                    End With
                    .Items.Add(ToolstripButton1)

                Next

            End If
            ToolstripButton1 = New ToolStripButton
            With ToolstripButton1
                .Tag = "最近使用工具列表"
                .ToolTipText = "最近使用工具"
                .ImageKey = "最近 使用"
                .Text = "最近▼"
                .BackColor = mColor
                AddHandler .Click, AddressOf ToolStripSplitButton1_Click
            End With
            .Items.Add(ToolstripButton1)

            ' The last-used tool gets its own text button, unless its short name matches the
            ' recent-list tag, which already has the "最近▼" button.
            filename = mGetSetting("LaseUsed")
            If filename <> "" Then
                filename1 = GetToolShortName(filename)


                If Not Reg.RegexTest(filename1, "最近使用工具列表") Then

                    ToolstripButton1 = New ToolStripButton
                    With ToolstripButton1
                        .Tag = filename
                        .ToolTipText = filename1
                        .Text = filename1
                        .BackColor = mColor

                        AddHandler .Click, AddressOf ToolStripSplitButton1_Click
                    End With
                    .Items.Add(ToolstripButton1)
                End If
            End If

        End With
        ' The form is sized to wrap the strip, with the strip's top offset repeated below it.
        Me.Height = ToolStrip1.Height + ToolStrip1.Top * 2
        Me.Width = ToolStrip1.Width


        ' The form is clipped at the primary screen's right edge. For example, with a screen width
        ' of 1920, Left 1700 and width 400, the width becomes 220.
        If Me.Width + Me.Left > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
            Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Left
        End If
    End Sub

    Private Sub ToolStripSplitButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any error raised by RunMacro ends the handler silently.
        On Error GoTo Ext
        Dim name As String = sender.tag

        Call RunMacro(name)
Ext:
    End Sub

    Private Sub ToolStripButton1_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then

            Call ReleaseCapture()

            ' Releasing the capture and sending a caption hit makes Windows run its own
            ' window-move loop. The call returns only after the drag ends, so the position saved
            ' next is the new one.
            Call SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, Nothing)

            mSaveSetting(mToolName & "_Left", Me.Left)
            mSaveSetting(mToolName & "_Top", Me.Top)

        End If

    End Sub

    ''' <summary>
    ''' Starts the same move when a drag continues with the left button held, but does not save the
    ''' position.
    ''' </summary>
    Private Sub ToolStripButton1_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then

            Call ReleaseCapture()

            Call SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, Nothing)

        End If

    End Sub


    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked


    End Sub


    ''' <summary>
    ''' Moving over the form's own surface gives the tool strip focus.
    ''' </summary>
    Private Sub 标签_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ToolStrip1.Focus()
    End Sub


End Class
