<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量插入勾和叉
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cross_Rad = New System.Windows.Forms.RadioButton()
        Me.hook_Rad = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DropDownList_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Cross_Rad)
        Me.GroupBox1.Controls.Add(Me.hook_Rad)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(174, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "类别"
        '
        'Cross_Rad
        '
        Me.Cross_Rad.AutoSize = True
        Me.Cross_Rad.Location = New System.Drawing.Point(19, 56)
        Me.Cross_Rad.Name = "Cross_Rad"
        Me.Cross_Rad.Size = New System.Drawing.Size(53, 16)
        Me.Cross_Rad.TabIndex = 1
        Me.Cross_Rad.TabStop = True
        Me.Cross_Rad.Text = "× 叉"
        Me.Cross_Rad.UseVisualStyleBackColor = True
        '
        'hook_Rad
        '
        Me.hook_Rad.AutoSize = True
        Me.hook_Rad.Location = New System.Drawing.Point(19, 20)
        Me.hook_Rad.Name = "hook_Rad"
        Me.hook_Rad.Size = New System.Drawing.Size(53, 16)
        Me.hook_Rad.TabIndex = 0
        Me.hook_Rad.TabStop = True
        Me.hook_Rad.Text = "√ 勾"
        Me.hook_Rad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(197, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 46)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始插入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(197, 68)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 44)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'DropDownList_Chk
        '
        Me.DropDownList_Chk.AutoSize = True
        Me.DropDownList_Chk.Location = New System.Drawing.Point(12, 125)
        Me.DropDownList_Chk.Name = "DropDownList_Chk"
        Me.DropDownList_Chk.Size = New System.Drawing.Size(156, 16)
        Me.DropDownList_Chk.TabIndex = 2
        Me.DropDownList_Chk.Text = "在单元格中生成下拉列表"
        Me.DropDownList_Chk.UseVisualStyleBackColor = True
        '
        '批量插入勾和叉
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 148)
        Me.Controls.Add(Me.DropDownList_Chk)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "批量插入勾和叉"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量插入勾和叉"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Cross_Rad As RadioButton
    Friend WithEvents hook_Rad As RadioButton
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents DropDownList_Chk As CheckBox
End Class
