' Builds a toolbar of favourite tools from a saved setting whose entries are separated by
' newlines, then runs an entry's stored command when its button is clicked. Loading the form calls
' 加载按钮, which clears and refills ImageList1 and ToolStrip1 together. Each button's ImageKey
' matches an image key added in the same pass. 更改方向 switches the strip between table and flow
' layouts.
Imports Microsoft.Office.Core

Public Class Sidebar
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub L1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Sidebar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        加载按钮()
    End Sub
    ''' <summary>
    ''' Dock values 0 and 2 give a Table layout; any other value gives Flow.
    ''' </summary>
    Public Sub 更改方向(ByVal mDock)
        With Me.ToolStrip1
            If mDock = 0 Or mDock = 2 Then
                .LayoutStyle = ToolStripLayoutStyle.Table '水平
            Else
                .LayoutStyle = ToolStripLayoutStyle.Flow '竖直
            End If
        End With
    End Sub
    Public Sub 加载按钮()
        ' A failing entry, such as a missing icon file, does not stop the loop, so the remaining
        ' entries are still added.
        On Error Resume Next
        Dim mPicPath, mMsoName, mCommand As String
        Dim mPic As stdole.IPictureDisp
        Dim mTag
        Dim mUseToolName As String
        Dim mList
        Dim mImageStr As String


        mList = ExcelToolRibbon.ToolListDic
        mUseToolName = M_Main.mGetSetting("UseToolName", "还未添加常用")
        ' An empty setting falls back to the placeholder text, so the strip always gets at least
        ' one item.
        If mUseToolName = "" Then mUseToolName = "还未添加常用"
        mTag = Split(mUseToolName, vbLf)

        Me.ImageList1.Images.Clear()

        With Me.ToolStrip1
            .ImageList = ImageList1
            .Items.Clear()

            For i As Integer = 0 To UBound(mTag)
                mCommand = mTag(i)

                ' Entries shaped like a‖b‖c are CommandBar tools. Part 0, prefixed with ◆, becomes
                ' the key, and part 2 names a 16×16 built-in image. For example, "X‖y‖Copy" gives
                ' key "◆X" and image "Copy".
                If mCommand Like "*‖*‖*" Then  'CommandBar工具
                    mImageStr = "◆" & Split(mCommand, "‖")(0)
                    mMsoName = Split(mCommand, "‖")(2)
                    mPic = M_Main.xlApp.CommandBars.GetImageMso(mMsoName, 16, 16)
                    ImageList1.Images.Add(mImageStr, M_Main.GetImage(mPic))
                Else
                    ' Entries containing a backslash are file paths: getFileN supplies the key and
                    ' the icon is the shared xla.jpg. Other entries use their own text as both key
                    ' and icon file name.
                    If mCommand Like "*\*" Then
                        mImageStr = M_Main.getFileN(mCommand, 1)
                    Else
                        mImageStr = mCommand
                    End If

                    If mCommand Like "*\*" Then
                        mPicPath = M_Main.GetToolsPath & "\ico\xla.jpg"
                    Else
                        mPicPath = M_Main.GetToolsPath & "\ico\" & mImageStr & ".jpg"
                    End If
                    ImageList1.Images.Add(mImageStr, M_Main.LoadImageCopy(mPicPath))
                End If

                ' Entries of one character or less get an image but no button.
                If Len(mCommand) > 1 Then
                    With .Items.Add(mImageStr)
                        .ImageKey = mImageStr
                        .Alignment = ToolStripItemAlignment.Left
                        If mImageStr = "还未添加常用" Then
                            .ToolTipText = "还未添加常用工具，可以在工具菜单中按Shift点击添加"

                        Else
                            If mList.exists(mImageStr) Then
                                ' ToolListDic entries supply a description at index 3, which
                                ' appears on a second tooltip line.
                                .ToolTipText = mImageStr & vbLf & mList(mImageStr)(3)
                            Else
                                .ToolTipText = mImageStr
                            End If

                            ' The Tag keeps the full entry text, which ToolStrip1_ItemClicked
                            ' passes to RunMacro. The placeholder button gets no Tag.
                            .Tag = mCommand
                        End If
                    End With
                End If
            Next
        End With
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim mFileFullName As String = e.ClickedItem.Tag
        M_Main.RunMacro(mFileFullName, 0)
    End Sub
End Class
