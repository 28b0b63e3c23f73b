<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 获取文件名称列表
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
        Me.Path_Text = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Suffix_Com = New System.Windows.Forms.ComboBox()
        Me.Link_Chk = New System.Windows.Forms.CheckBox()
        Me.IsSub_Chk = New System.Windows.Forms.CheckBox()
        Me.Splt_Chk = New System.Windows.Forms.CheckBox()
        Me.Sort_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "路径"
        '
        'Path_Text
        '
        Me.Path_Text.Location = New System.Drawing.Point(48, 9)
        Me.Path_Text.Name = "Path_Text"
        Me.Path_Text.Size = New System.Drawing.Size(378, 21)
        Me.Path_Text.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(0, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "后缀名"
        '
        'Suffix_Com
        '
        Me.Suffix_Com.FormattingEnabled = true
        Me.Suffix_Com.Location = New System.Drawing.Point(48, 41)
        Me.Suffix_Com.Name = "Suffix_Com"
        Me.Suffix_Com.Size = New System.Drawing.Size(111, 20)
        Me.Suffix_Com.TabIndex = 2
        '
        'Link_Chk
        '
        Me.Link_Chk.AutoSize = true
        Me.Link_Chk.Location = New System.Drawing.Point(187, 42)
        Me.Link_Chk.Name = "Link_Chk"
        Me.Link_Chk.Size = New System.Drawing.Size(60, 16)
        Me.Link_Chk.TabIndex = 3
        Me.Link_Chk.Text = "超链接"
        Me.Link_Chk.UseVisualStyleBackColor = true
        '
        'IsSub_Chk
        '
        Me.IsSub_Chk.AutoSize = true
        Me.IsSub_Chk.Location = New System.Drawing.Point(187, 64)
        Me.IsSub_Chk.Name = "IsSub_Chk"
        Me.IsSub_Chk.Size = New System.Drawing.Size(96, 16)
        Me.IsSub_Chk.TabIndex = 3
        Me.IsSub_Chk.Text = "包含子文件夹"
        Me.IsSub_Chk.UseVisualStyleBackColor = true
        '
        'Splt_Chk
        '
        Me.Splt_Chk.AutoSize = true
        Me.Splt_Chk.Location = New System.Drawing.Point(298, 38)
        Me.Splt_Chk.Name = "Splt_Chk"
        Me.Splt_Chk.Size = New System.Drawing.Size(120, 16)
        Me.Splt_Chk.TabIndex = 3
        Me.Splt_Chk.Text = "文件名和后缀分开"
        Me.Splt_Chk.UseVisualStyleBackColor = true
        '
        'Sort_Chk
        '
        Me.Sort_Chk.AutoSize = true
        Me.Sort_Chk.Location = New System.Drawing.Point(298, 64)
        Me.Sort_Chk.Name = "Sort_Chk"
        Me.Sort_Chk.Size = New System.Drawing.Size(108, 16)
        Me.Sort_Chk.TabIndex = 3
        Me.Sort_Chk.Text = "结果按类型排序"
        Me.Sort_Chk.UseVisualStyleBackColor = true
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(446, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 41)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始提取"
        Me.Button1.UseVisualStyleBackColor = true
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(446, 56)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 29)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = false
        '
        '获取文件名称列表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 91)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Sort_Chk)
        Me.Controls.Add(Me.Splt_Chk)
        Me.Controls.Add(Me.IsSub_Chk)
        Me.Controls.Add(Me.Link_Chk)
        Me.Controls.Add(Me.Suffix_Com)
        Me.Controls.Add(Me.Path_Text)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "获取文件名称列表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "获取文件名称列表"
        Me.TopMost = true
        Me.ResumeLayout(false)
        Me.PerformLayout
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Path_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Suffix_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Link_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents IsSub_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Splt_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Sort_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
