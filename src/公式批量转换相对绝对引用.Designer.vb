<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 公式批量转换相对绝对引用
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
        Me.L1 = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(257, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "转换选定单元格中公式的引用方式（双击转换）"
        '
        'L1
        '
        Me.L1.FormattingEnabled = True
        Me.L1.ItemHeight = 12
        Me.L1.Location = New System.Drawing.Point(10, 34)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(244, 172)
        Me.L1.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(193, 212)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(61, 32)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '公式批量转换相对绝对引用
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(259, 249)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "公式批量转换相对绝对引用"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "公式批量转换相对绝对引用"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
