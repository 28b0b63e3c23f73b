' A form that turns a single-column Excel selection of picture names into HTML image markup on the
' clipboard, for pasting into cells. Load restores the picture folder and extension from saved
' settings keyed by the form's name. The button checks the inputs, reads the selected cells into
' an array, builds one img tag per cell and joins them, then closes the form.
Imports Microsoft.Office.Interop
Imports office = Microsoft.Office.Interop.Excel


Public Class 根据单元格内容批量插入图片

    Private mToolName As String
    Dim new_Share As New M_Share

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' This must be set before the mGetSetting calls below, because every setting key is
            ' built from it.
            mToolName = .Name
        End With

        SetTs()
        picPath_Text.Text = mGetSetting(mToolName & "_图片路径", "")

        With PicType_Com
            .Items.AddRange(New Object() {"jpg", "bmp", "png", "gif"})
            .Text = mGetSetting(mToolName & "_图片格式", "jpg")
        End With
    End Sub

    Public Sub SetTs()
        Dim tsTxt As String = "PS: 图片所有文件夹 双击可清空或选择文件夹"

        tsTxt &= vbCrLf & vbCrLf & "    需要添加图片的文本必须是图片的名称，不需要后缀名（如图片为 abc.jpg 单元格内容应是abc）"
        tsTxt &= vbCrLf & vbCrLf & "    如果只选择一个单元格，默认识别成该单元格所在列"

        ts.Text = tsTxt
        ts.Enabled = False
    End Sub

    Public Sub saveSet()
        mSaveSetting(mToolName & "_图片路径", picPath_Text.Text)
        mSaveSetting(mToolName & "_图片格式", PicType_Com.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim tempArr(0) As Object
        Dim mPicPath As String = picPath_Text.Text
        Dim mPicType As String = PicType_Com.Text

        If mPicPath = "" Then
            Msgboxa("图片所在文件夹不能为空", 1)
            Exit Sub
        End If

        If mPicType = "" Then
            Msgboxa("图片格式不能为空", 1)
            Exit Sub
        End If


        ' An empty result from Dir means nothing exists at the path.
        If Dir(mPicPath, FileAttribute.Directory) = "" Then
            Msgboxa("提供的路径不是标准路径", 1)
            Exit Sub
        End If

        mPicType = "." & mPicType

        Dim tempPath As String

        ' This makes sure the folder ends in a backslash before a name is appended, so C:\pics
        ' with abc and .jpg gives C:\pics\abc.jpg.
        If Not (Strings.Right(mPicPath, 1) = "\") Then
            tempPath = mPicPath & "\"
        Else
            tempPath = mPicPath
        End If

        Dim chooseRng, sarr As Object
        chooseRng = new_Share.GetSelectToRng(Nothing)

        If chooseRng Is Nothing Then
            Msgboxa("选定范围中没有内容", 1)
            Exit Sub
        End If

        If chooseRng.Columns.Count > 1 Then
            Msgboxa("该工具不支持先择多列", 1)
            Exit Sub
        End If

        ' As the tip text says, one selected cell stands for its whole column.
        If chooseRng.Rows.Count = 1 Then

            chooseRng = new_Share.GetSelectColumnToRng(0, Nothing)
        End If

        sarr = chooseRng.value

        ' The Value of a multi-cell range is a 1-based two-dimensional array, so UBound gives the
        ' row count and tempArr gets one slot per row.
        ReDim tempArr(UBound(sarr) - 1)

        For i As Integer = 1 To UBound(sarr)
            ' A cell holding abc yields <table><img src="C:\pics\abc.jpg">.
            tempArr(i - 1) = "<table><img src=""" & tempPath & sarr(i, 1) & mPicType & """" & ">"
        Next
        Clipboard.SetText(Join(tempArr, vbLf))
        Msgboxa("选定范围中图片文件已获取,直接在需要的单元格中粘贴即可", 1)
        Me.Dispose()
    End Sub

    Private Sub picPath_Text_DoubleClick(sender As Object, e As EventArgs) Handles picPath_Text.DoubleClick
        Me.TopMost = False
        ' A filled box is cleared, and an empty one opens the folder picker, while TopMost stays
        ' off.
        If Not picPath_Text.Text = "" Then
            picPath_Text.Text = ""
        Else
            picPath_Text.Text = getFolderPath("请选择图片所在文件夹")
        End If

        Me.TopMost = True
    End Sub

    Private Sub picPath_Text_TextChanged(sender As Object, e As EventArgs) Handles picPath_Text.TextChanged

    End Sub
End Class
