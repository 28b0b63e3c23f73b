<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速录入已有内容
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
        Me.Search_Text = New System.Windows.Forms.TextBox()
        Me.Refresh_Btn = New System.Windows.Forms.Button()
        Me.Next_Chk = New System.Windows.Forms.CheckBox()
        Me.Column_Chk = New System.Windows.Forms.CheckBox()
        Me.Sort_Chk = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.L1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "搜索"
        '
        'Search_Text
        '
        Me.Search_Text.Location = New System.Drawing.Point(38, 4)
        Me.Search_Text.Name = "Search_Text"
        Me.Search_Text.Size = New System.Drawing.Size(125, 21)
        Me.Search_Text.TabIndex = 2
        '
        'Refresh_Btn
        '
        Me.Refresh_Btn.Location = New System.Drawing.Point(169, 3)
        Me.Refresh_Btn.Name = "Refresh_Btn"
        Me.Refresh_Btn.Size = New System.Drawing.Size(71, 22)
        Me.Refresh_Btn.TabIndex = 3
        Me.Refresh_Btn.Text = "刷新列表"
        Me.Refresh_Btn.UseVisualStyleBackColor = True
        '
        'Next_Chk
        '
        Me.Next_Chk.AutoSize = True
        Me.Next_Chk.Location = New System.Drawing.Point(3, 332)
        Me.Next_Chk.Name = "Next_Chk"
        Me.Next_Chk.Size = New System.Drawing.Size(132, 16)
        Me.Next_Chk.TabIndex = 4
        Me.Next_Chk.Text = "录入完后自动下一格"
        Me.Next_Chk.UseVisualStyleBackColor = True
        '
        'Column_Chk
        '
        Me.Column_Chk.AutoSize = True
        Me.Column_Chk.Location = New System.Drawing.Point(3, 354)
        Me.Column_Chk.Name = "Column_Chk"
        Me.Column_Chk.Size = New System.Drawing.Size(84, 16)
        Me.Column_Chk.TabIndex = 4
        Me.Column_Chk.Text = "只读取单列"
        Me.Column_Chk.UseVisualStyleBackColor = True
        '
        'Sort_Chk
        '
        Me.Sort_Chk.AutoSize = True
        Me.Sort_Chk.Location = New System.Drawing.Point(3, 376)
        Me.Sort_Chk.Name = "Sort_Chk"
        Me.Sort_Chk.Size = New System.Drawing.Size(48, 16)
        Me.Sort_Chk.TabIndex = 4
        Me.Sort_Chk.Text = "排序"
        Me.Sort_Chk.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Gray
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(162, 332)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(78, 60)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "帮助"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'L1
        '
        Me.L1.FormattingEnabled = True
        Me.L1.ItemHeight = 12
        Me.L1.Location = New System.Drawing.Point(1, 30)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(238, 292)
        Me.L1.TabIndex = 22
        '
        '快速录入已有内容
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 395)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Sort_Chk)
        Me.Controls.Add(Me.Column_Chk)
        Me.Controls.Add(Me.Next_Chk)
        Me.Controls.Add(Me.Refresh_Btn)
        Me.Controls.Add(Me.Search_Text)
        Me.Controls.Add(Me.Label1)
        Me.Name = "快速录入已有内容"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速录入已有内容(双击录入)"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Search_Text As System.Windows.Forms.TextBox
    Friend WithEvents Refresh_Btn As System.Windows.Forms.Button
    Friend WithEvents Next_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Column_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Sort_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents L1 As System.Windows.Forms.ListBox
End Class
