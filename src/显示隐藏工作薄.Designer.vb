<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 显示隐藏工作薄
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
        Me.L1 = New System.Windows.Forms.ListView()
        Me.All_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ts = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "显示\隐藏工作薄（打勾表示隐藏）"
        '
        'L1
        '
        Me.L1.CheckBoxes = True
        Me.L1.Location = New System.Drawing.Point(5, 37)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(354, 231)
        Me.L1.TabIndex = 1
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'All_Chk
        '
        Me.All_Chk.AutoSize = True
        Me.All_Chk.Location = New System.Drawing.Point(8, 274)
        Me.All_Chk.Name = "All_Chk"
        Me.All_Chk.Size = New System.Drawing.Size(48, 16)
        Me.All_Chk.TabIndex = 2
        Me.All_Chk.Text = "全选"
        Me.All_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(283, 272)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 35)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(283, 311)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(73, 25)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'ts
        '
        Me.ts.Location = New System.Drawing.Point(5, 293)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(272, 42)
        Me.ts.TabIndex = 18
        Me.ts.Text = "ts"
        '
        '显示隐藏工作薄
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 339)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.All_Chk)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "显示隐藏工作薄"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "显示隐藏工作薄"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents All_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ts As System.Windows.Forms.Label
End Class
