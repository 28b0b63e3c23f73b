<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class a_常用工具排序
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
    Friend WithEvents L1 As System.Windows.Forms.ListView

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bar_Chk = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(3, 24)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(244, 232)
        Me.L1.TabIndex = 0
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(262, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 26)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "上移"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(262, 65)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 26)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "下移"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(261, 206)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(82, 49)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "应用"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "常用工具名称（双击可删除）"
        '
        'Bar_Chk
        '
        Me.Bar_Chk.AutoSize = True
        Me.Bar_Chk.Location = New System.Drawing.Point(265, 173)
        Me.Bar_Chk.Name = "Bar_Chk"
        Me.Bar_Chk.Size = New System.Drawing.Size(84, 16)
        Me.Bar_Chk.TabIndex = 4
        Me.Bar_Chk.Text = "显示侧边栏"
        Me.Bar_Chk.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(261, 110)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 25)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "清空列表"
        Me.Button4.UseVisualStyleBackColor = True
        '
        '常用工具排序
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 267)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Bar_Chk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.L1)
        Me.Name = "常用工具排序"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "常用工具排序"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bar_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
