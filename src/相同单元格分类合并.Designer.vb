<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 相同单元格分类合并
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MergColumn_Com = New System.Windows.Forms.ComboBox()
        Me.JoinText_Com = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Group_Chklist = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "分类列（可多选）"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "需合并的列"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "合并后连接符"
        '
        'MergColumn_Com
        '
        Me.MergColumn_Com.FormattingEnabled = True
        Me.MergColumn_Com.Location = New System.Drawing.Point(122, 89)
        Me.MergColumn_Com.Name = "MergColumn_Com"
        Me.MergColumn_Com.Size = New System.Drawing.Size(181, 20)
        Me.MergColumn_Com.TabIndex = 1
        '
        'JoinText_Com
        '
        Me.JoinText_Com.FormattingEnabled = True
        Me.JoinText_Com.Location = New System.Drawing.Point(122, 122)
        Me.JoinText_Com.Name = "JoinText_Com"
        Me.JoinText_Com.Size = New System.Drawing.Size(178, 20)
        Me.JoinText_Com.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(318, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(79, 68)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始合并"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(318, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 29)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Group_Chklist
        '
        Me.Group_Chklist.CheckOnClick = True
        Me.Group_Chklist.FormattingEnabled = True
        Me.Group_Chklist.Location = New System.Drawing.Point(122, 9)
        Me.Group_Chklist.Name = "Group_Chklist"
        Me.Group_Chklist.Size = New System.Drawing.Size(181, 68)
        Me.Group_Chklist.TabIndex = 16
        '
        '相同单元格分类合并
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 156)
        Me.Controls.Add(Me.Group_Chklist)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.JoinText_Com)
        Me.Controls.Add(Me.MergColumn_Com)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "相同单元格分类合并"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "相同单元格分类合并"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MergColumn_Com As System.Windows.Forms.ComboBox
    Friend WithEvents JoinText_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Group_Chklist As System.Windows.Forms.CheckedListBox
End Class
