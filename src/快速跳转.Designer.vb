<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速跳转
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Down_Btn = New System.Windows.Forms.PictureBox()
        Me.Right_Btn = New System.Windows.Forms.PictureBox()
        Me.UP_Btn = New System.Windows.Forms.PictureBox()
        Me.Left_Btn = New System.Windows.Forms.PictureBox()
        Me.Center_Btn = New System.Windows.Forms.PictureBox()
        CType(Me.Down_Btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Right_Btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UP_Btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Left_Btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Center_Btn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Down_Btn
        '
        Me.Down_Btn.Image = My.Resources.Resources.down
        Me.Down_Btn.Location = New System.Drawing.Point(39, 68)
        Me.Down_Btn.Name = "Down_Btn"
        Me.Down_Btn.Size = New System.Drawing.Size(27, 25)
        Me.Down_Btn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Down_Btn.TabIndex = 0
        Me.Down_Btn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Down_Btn, "跳转到有数据的最底部 按Ctrl点击可从当前单元格快速选中到最底部")
        '
        'Right_Btn
        '
        Me.Right_Btn.Image = My.Resources.Resources.right
        Me.Right_Btn.Location = New System.Drawing.Point(76, 34)
        Me.Right_Btn.Name = "Right_Btn"
        Me.Right_Btn.Size = New System.Drawing.Size(27, 25)
        Me.Right_Btn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Right_Btn.TabIndex = 0
        Me.Right_Btn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Right_Btn, "跳转到有数据的最右边 按Ctrl点击可从当前单元格快速选中整行")
        '
        'UP_Btn
        '
        Me.UP_Btn.Image = My.Resources.Resources.up
        Me.UP_Btn.Location = New System.Drawing.Point(39, 0)
        Me.UP_Btn.Name = "UP_Btn"
        Me.UP_Btn.Size = New System.Drawing.Size(27, 26)
        Me.UP_Btn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.UP_Btn.TabIndex = 0
        Me.UP_Btn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.UP_Btn, "跳转到最顶部 按Ctrl点击可从当前单元格快速选中到最顶部")
        '
        'Left_Btn
        '
        Me.Left_Btn.Image = My.Resources.Resources.left
        Me.Left_Btn.Location = New System.Drawing.Point(0, 34)
        Me.Left_Btn.Name = "Left_Btn"
        Me.Left_Btn.Size = New System.Drawing.Size(27, 25)
        Me.Left_Btn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Left_Btn.TabIndex = 0
        Me.Left_Btn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Left_Btn, "跳转到最左边 按Ctrl点击可从当前单元格快速选中整行")
        '
        'Center_Btn
        '
        Me.Center_Btn.Image = My.Resources.Resources.all
        Me.Center_Btn.Location = New System.Drawing.Point(39, 34)
        Me.Center_Btn.Name = "Center_Btn"
        Me.Center_Btn.Size = New System.Drawing.Size(27, 25)
        Me.Center_Btn.TabIndex = 0
        Me.Center_Btn.TabStop = False
        '
        '快速跳转
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(101, 94)
        Me.Controls.Add(Me.Center_Btn)
        Me.Controls.Add(Me.Down_Btn)
        Me.Controls.Add(Me.Right_Btn)
        Me.Controls.Add(Me.UP_Btn)
        Me.Controls.Add(Me.Left_Btn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "快速跳转"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速跳转"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.Down_Btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Right_Btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UP_Btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Left_Btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Center_Btn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Left_Btn As System.Windows.Forms.PictureBox
    Friend WithEvents UP_Btn As System.Windows.Forms.PictureBox
    Friend WithEvents Right_Btn As System.Windows.Forms.PictureBox
    Friend WithEvents Down_Btn As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Center_Btn As System.Windows.Forms.PictureBox
End Class
