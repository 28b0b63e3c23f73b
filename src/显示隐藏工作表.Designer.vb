<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 显示隐藏工作表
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.All_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.CheckBoxes = True
        Me.L1.Location = New System.Drawing.Point(1, 0)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(218, 256)
        Me.L1.TabIndex = 0
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'All_Chk
        '
        Me.All_Chk.AutoSize = True
        Me.All_Chk.Location = New System.Drawing.Point(3, 267)
        Me.All_Chk.Name = "All_Chk"
        Me.All_Chk.Size = New System.Drawing.Size(48, 16)
        Me.All_Chk.TabIndex = 1
        Me.All_Chk.Text = "全选"
        Me.All_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(98, 262)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 33)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(173, 263)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(46, 32)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '显示隐藏工作表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(222, 299)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.All_Chk)
        Me.Controls.Add(Me.L1)
        Me.Name = "显示隐藏工作表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取消隐藏工作表"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents All_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
