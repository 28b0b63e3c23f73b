<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 多功能筛选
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
        Me.Column_Com = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Text_Text = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Condition_Com = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.IsClipboard_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "列"
        '
        'Column_Com
        '
        Me.Column_Com.FormattingEnabled = True
        Me.Column_Com.Location = New System.Drawing.Point(35, 6)
        Me.Column_Com.Name = "Column_Com"
        Me.Column_Com.Size = New System.Drawing.Size(148, 20)
        Me.Column_Com.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Text_Text)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Condition_Com)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 71)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(279, 19)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(79, 22)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "取单元格值"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Text_Text
        '
        Me.Text_Text.Location = New System.Drawing.Point(192, 41)
        Me.Text_Text.Name = "Text_Text"
        Me.Text_Text.Size = New System.Drawing.Size(167, 21)
        Me.Text_Text.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(191, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "文本"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "条件"
        '
        'Condition_Com
        '
        Me.Condition_Com.FormattingEnabled = True
        Me.Condition_Com.Location = New System.Drawing.Point(6, 42)
        Me.Condition_Com.Name = "Condition_Com"
        Me.Condition_Com.Size = New System.Drawing.Size(174, 20)
        Me.Condition_Com.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(224, 101)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 36)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始筛选"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(328, 101)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 36)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(3, 101)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 36)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "取消筛选"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'IsClipboard_Chk
        '
        Me.IsClipboard_Chk.AutoSize = True
        Me.IsClipboard_Chk.Location = New System.Drawing.Point(258, 9)
        Me.IsClipboard_Chk.Name = "IsClipboard_Chk"
        Me.IsClipboard_Chk.Size = New System.Drawing.Size(108, 16)
        Me.IsClipboard_Chk.TabIndex = 16
        Me.IsClipboard_Chk.Text = "优先读取剪贴板"
        Me.IsClipboard_Chk.UseVisualStyleBackColor = True
        '
        '多功能筛选
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 141)
        Me.Controls.Add(Me.IsClipboard_Chk)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Column_Com)
        Me.Controls.Add(Me.Label1)
        Me.Name = "多功能筛选"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "多功能筛选"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column_Com As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Condition_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Text_Text As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents IsClipboard_Chk As System.Windows.Forms.CheckBox
End Class
