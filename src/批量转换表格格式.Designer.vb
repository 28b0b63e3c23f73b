<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量转换表格格式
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderPath_Text = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.xlsxToxls_Rab = New System.Windows.Forms.RadioButton()
        Me.xlsToxlsx_Rab = New System.Windows.Forms.RadioButton()
        Me.Sub_Chk = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "路径"
        '
        'FolderPath_Text
        '
        Me.FolderPath_Text.Location = New System.Drawing.Point(48, 9)
        Me.FolderPath_Text.Name = "FolderPath_Text"
        Me.FolderPath_Text.Size = New System.Drawing.Size(357, 21)
        Me.FolderPath_Text.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.xlsxToxls_Rab)
        Me.GroupBox1.Controls.Add(Me.xlsToxlsx_Rab)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(271, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'xlsxToxls_Rab
        '
        Me.xlsxToxls_Rab.AutoSize = True
        Me.xlsxToxls_Rab.Location = New System.Drawing.Point(152, 20)
        Me.xlsxToxls_Rab.Name = "xlsxToxls_Rab"
        Me.xlsxToxls_Rab.Size = New System.Drawing.Size(89, 16)
        Me.xlsxToxls_Rab.TabIndex = 0
        Me.xlsxToxls_Rab.TabStop = True
        Me.xlsxToxls_Rab.Text = "xlsx 转 xls"
        Me.xlsxToxls_Rab.UseVisualStyleBackColor = True
        '
        'xlsToxlsx_Rab
        '
        Me.xlsToxlsx_Rab.AutoSize = True
        Me.xlsToxlsx_Rab.Location = New System.Drawing.Point(17, 20)
        Me.xlsToxlsx_Rab.Name = "xlsToxlsx_Rab"
        Me.xlsToxlsx_Rab.Size = New System.Drawing.Size(89, 16)
        Me.xlsToxlsx_Rab.TabIndex = 0
        Me.xlsToxlsx_Rab.TabStop = True
        Me.xlsToxlsx_Rab.Text = "xls 转 xlsx"
        Me.xlsToxlsx_Rab.UseVisualStyleBackColor = True
        '
        'Sub_Chk
        '
        Me.Sub_Chk.AutoSize = True
        Me.Sub_Chk.Location = New System.Drawing.Point(327, 48)
        Me.Sub_Chk.Name = "Sub_Chk"
        Me.Sub_Chk.Size = New System.Drawing.Size(84, 16)
        Me.Sub_Chk.TabIndex = 3
        Me.Sub_Chk.Text = "包含子目录"
        Me.Sub_Chk.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(425, 64)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 32)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(425, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 49)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "开始转换"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(11, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(197, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "PS：路径双击可以清空或选择文件夹"
        '
        '批量转换表格格式
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 107)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Sub_Chk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FolderPath_Text)
        Me.Controls.Add(Me.Label1)
        Me.Name = "批量转换表格格式"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量转换表格格式"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderPath_Text As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents xlsxToxls_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents xlsToxlsx_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents Sub_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
