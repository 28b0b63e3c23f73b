<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 多功能文本处理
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
        Me.L1 = New System.Windows.Forms.ListView()
        Me.ts = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(-2, 2)
        Me.L1.MultiSelect = False
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(250, 275)
        Me.L1.TabIndex = 1
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(4, 286)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 2
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Gray
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(195, 332)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(53, 28)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "帮助"
        Me.Button6.UseVisualStyleBackColor = False
        '
        '多功能文本处理
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 363)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.L1)
        Me.Name = "多功能文本处理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "多功能文本处理"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
