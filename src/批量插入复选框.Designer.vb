<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量插入复选框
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Radio_Rab = New System.Windows.Forms.RadioButton()
        Me.Check_Rab = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text_Text = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Select_Chk = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Radio_Rab)
        Me.GroupBox2.Controls.Add(Me.Check_Rab)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(194, 47)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "类别"
        '
        'Radio_Rab
        '
        Me.Radio_Rab.AutoSize = True
        Me.Radio_Rab.Location = New System.Drawing.Point(109, 21)
        Me.Radio_Rab.Name = "Radio_Rab"
        Me.Radio_Rab.Size = New System.Drawing.Size(59, 16)
        Me.Radio_Rab.TabIndex = 0
        Me.Radio_Rab.TabStop = True
        Me.Radio_Rab.Text = "单选框"
        Me.Radio_Rab.UseVisualStyleBackColor = True
        '
        'Check_Rab
        '
        Me.Check_Rab.AutoSize = True
        Me.Check_Rab.Location = New System.Drawing.Point(9, 21)
        Me.Check_Rab.Name = "Check_Rab"
        Me.Check_Rab.Size = New System.Drawing.Size(59, 16)
        Me.Check_Rab.TabIndex = 0
        Me.Check_Rab.TabStop = True
        Me.Check_Rab.Text = "复选框"
        Me.Check_Rab.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "文本内容"
        '
        'Text_Text
        '
        Me.Text_Text.Location = New System.Drawing.Point(75, 7)
        Me.Text_Text.Name = "Text_Text"
        Me.Text_Text.Size = New System.Drawing.Size(127, 21)
        Me.Text_Text.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Text_Text, "多个文本请用""|""隔开")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(259, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 43)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "开始应用"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(257, 59)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 38)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Select_Chk
        '
        Me.Select_Chk.AutoSize = True
        Me.Select_Chk.Location = New System.Drawing.Point(154, 109)
        Me.Select_Chk.Name = "Select_Chk"
        Me.Select_Chk.Size = New System.Drawing.Size(48, 16)
        Me.Select_Chk.TabIndex = 19
        Me.Select_Chk.Text = "勾选"
        Me.ToolTip1.SetToolTip(Me.Select_Chk, "选定单元格，点击此处可以快速勾选或不勾选")
        Me.Select_Chk.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(9, 93)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(127, 39)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "清除选定范围的选框"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(299, 12)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "PS：如果需让不同的框显示内容不同，请用""|""隔开文本"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(208, 9)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(26, 19)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "…"
        Me.ToolTip1.SetToolTip(Me.Button4, "获取单元格内容做为文本内容")
        Me.Button4.UseVisualStyleBackColor = True
        '
        '批量插入复选框
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 169)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Select_Chk)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Text_Text)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "批量插入复选框"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量插入复选框"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents Check_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_Text As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Select_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
