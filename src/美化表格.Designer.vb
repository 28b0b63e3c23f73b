<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 美化表格
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(美化表格))
        Me.L1 = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.Close_Chk = New System.Windows.Forms.CheckBox
        Me.LastUse_Btn = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TitleRow_Nud = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.TitleRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(-3, 3)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(804, 412)
        Me.L1.TabIndex = 0
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1.jpg")
        Me.ImageList1.Images.SetKeyName(1, "2.jpg")
        Me.ImageList1.Images.SetKeyName(2, "3.jpg")
        Me.ImageList1.Images.SetKeyName(3, "4.jpg")
        Me.ImageList1.Images.SetKeyName(4, "5.jpg")
        Me.ImageList1.Images.SetKeyName(5, "6.jpg")
        Me.ImageList1.Images.SetKeyName(6, "7.jpg")
        Me.ImageList1.Images.SetKeyName(7, "8.jpg")
        Me.ImageList1.Images.SetKeyName(8, "9.jpg")
        Me.ImageList1.Images.SetKeyName(9, "10.jpg")
        Me.ImageList1.Images.SetKeyName(10, "11.jpg")
        Me.ImageList1.Images.SetKeyName(11, "12.jpg")
        Me.ImageList1.Images.SetKeyName(12, "13.jpg")
        Me.ImageList1.Images.SetKeyName(13, "14.jpg")
        Me.ImageList1.Images.SetKeyName(14, "15.jpg")
        Me.ImageList1.Images.SetKeyName(15, "16.jpg")
        Me.ImageList1.Images.SetKeyName(16, "17.jpg")
        Me.ImageList1.Images.SetKeyName(17, "18.jpg")
        Me.ImageList1.Images.SetKeyName(18, "19.jpg")
        Me.ImageList1.Images.SetKeyName(19, "20.jpg")
        Me.ImageList1.Images.SetKeyName(20, "21.jpg")
        Me.ImageList1.Images.SetKeyName(21, "22.jpg")
        Me.ImageList1.Images.SetKeyName(22, "23.jpg")
        Me.ImageList1.Images.SetKeyName(23, "24.jpg")
        Me.ImageList1.Images.SetKeyName(24, "25.jpg")
        Me.ImageList1.Images.SetKeyName(25, "26.jpg")
        Me.ImageList1.Images.SetKeyName(26, "27.jpg")
        Me.ImageList1.Images.SetKeyName(27, "28.jpg")
        Me.ImageList1.Images.SetKeyName(28, "29.jpg")
        Me.ImageList1.Images.SetKeyName(29, "30.jpg")
        Me.ImageList1.Images.SetKeyName(30, "31.jpg")
        Me.ImageList1.Images.SetKeyName(31, "32.jpg")
        Me.ImageList1.Images.SetKeyName(32, "34.jpg")
        Me.ImageList1.Images.SetKeyName(33, "35.jpg")
        Me.ImageList1.Images.SetKeyName(34, "36.jpg")
        Me.ImageList1.Images.SetKeyName(35, "33.jpg")
        Me.ImageList1.Images.SetKeyName(36, "38.jpg")
        Me.ImageList1.Images.SetKeyName(37, "39.jpg")
        Me.ImageList1.Images.SetKeyName(38, "40.jpg")
        Me.ImageList1.Images.SetKeyName(39, "41.jpg")
        Me.ImageList1.Images.SetKeyName(40, "37.jpg")
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(714, 421)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 33)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Close_Chk
        '
        Me.Close_Chk.AutoSize = True
        Me.Close_Chk.Location = New System.Drawing.Point(571, 429)
        Me.Close_Chk.Name = "Close_Chk"
        Me.Close_Chk.Size = New System.Drawing.Size(120, 16)
        Me.Close_Chk.TabIndex = 19
        Me.Close_Chk.Text = "运行完成关闭窗体"
        Me.Close_Chk.UseVisualStyleBackColor = True
        '
        'LastUse_Btn
        '
        Me.LastUse_Btn.Location = New System.Drawing.Point(12, 422)
        Me.LastUse_Btn.Name = "LastUse_Btn"
        Me.LastUse_Btn.Size = New System.Drawing.Size(103, 31)
        Me.LastUse_Btn.TabIndex = 20
        Me.LastUse_Btn.Text = "最近一次样式"
        Me.ToolTip1.SetToolTip(Me.LastUse_Btn, "应用最后一次使用的样式")
        Me.LastUse_Btn.UseVisualStyleBackColor = True
        '
        'TitleRow_Nud
        '
        Me.TitleRow_Nud.Location = New System.Drawing.Point(218, 428)
        Me.TitleRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TitleRow_Nud.Name = "TitleRow_Nud"
        Me.TitleRow_Nud.Size = New System.Drawing.Size(76, 21)
        Me.TitleRow_Nud.TabIndex = 21
        Me.TitleRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(159, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "标题行数"
        '
        '美化表格
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 457)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TitleRow_Nud)
        Me.Controls.Add(Me.LastUse_Btn)
        Me.Controls.Add(Me.Close_Chk)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.L1)
        Me.Name = "美化表格"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "美化表格-双击应用"
        Me.TopMost = True
        CType(Me.TitleRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Close_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents LastUse_Btn As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TitleRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
