<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速插入云线图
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
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lineColor_Btn = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Edition_Text = New System.Windows.Forms.TextBox()
        Me.isEdition_Chk = New System.Windows.Forms.CheckBox()
        Me.isClose_Chk = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(199, 66)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 35)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "线色颜色："
        '
        'lineColor_Btn
        '
        Me.lineColor_Btn.Location = New System.Drawing.Point(83, 14)
        Me.lineColor_Btn.Name = "lineColor_Btn"
        Me.lineColor_Btn.Size = New System.Drawing.Size(86, 30)
        Me.lineColor_Btn.TabIndex = 22
        Me.lineColor_Btn.Text = "选择颜色"
        Me.lineColor_Btn.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(199, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 46)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "开始"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "版次："
        '
        'Edition_Text
        '
        Me.Edition_Text.Location = New System.Drawing.Point(83, 66)
        Me.Edition_Text.Name = "Edition_Text"
        Me.Edition_Text.Size = New System.Drawing.Size(85, 21)
        Me.Edition_Text.TabIndex = 26
        '
        'isEdition_Chk
        '
        Me.isEdition_Chk.AutoSize = True
        Me.isEdition_Chk.Location = New System.Drawing.Point(12, 113)
        Me.isEdition_Chk.Name = "isEdition_Chk"
        Me.isEdition_Chk.Size = New System.Drawing.Size(72, 16)
        Me.isEdition_Chk.TabIndex = 27
        Me.isEdition_Chk.Text = "显示版次"
        Me.isEdition_Chk.UseVisualStyleBackColor = True
        '
        'isClose_Chk
        '
        Me.isClose_Chk.AutoSize = True
        Me.isClose_Chk.Location = New System.Drawing.Point(176, 113)
        Me.isClose_Chk.Name = "isClose_Chk"
        Me.isClose_Chk.Size = New System.Drawing.Size(96, 16)
        Me.isClose_Chk.TabIndex = 27
        Me.isClose_Chk.Text = "自动关闭窗体"
        Me.isClose_Chk.UseVisualStyleBackColor = True
        '
        '快速插入云线图
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 141)
        Me.Controls.Add(Me.isClose_Chk)
        Me.Controls.Add(Me.isEdition_Chk)
        Me.Controls.Add(Me.Edition_Text)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lineColor_Btn)
        Me.Controls.Add(Me.Button3)
        Me.Name = "快速插入云线图"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速插入云线图"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lineColor_Btn As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Edition_Text As System.Windows.Forms.TextBox
    Friend WithEvents isEdition_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents isClose_Chk As System.Windows.Forms.CheckBox
End Class
