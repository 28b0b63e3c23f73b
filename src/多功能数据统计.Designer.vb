<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 多功能数据统计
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
        Me.Button6 = New System.Windows.Forms.Button()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.SelectAddress = New System.Windows.Forms.Label()
        Me.CopyClose_Chk = New System.Windows.Forms.CheckBox()
        Me.Formula_Chk = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Gray
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(212, -1)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(50, 32)
        Me.Button6.TabIndex = 17
        Me.Button6.Text = "帮助"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(7, 33)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(255, 333)
        Me.L1.TabIndex = 18
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'SelectAddress
        '
        Me.SelectAddress.AutoSize = True
        Me.SelectAddress.Location = New System.Drawing.Point(8, 5)
        Me.SelectAddress.Name = "SelectAddress"
        Me.SelectAddress.Size = New System.Drawing.Size(0, 12)
        Me.SelectAddress.TabIndex = 19
        '
        'CopyClose_Chk
        '
        Me.CopyClose_Chk.AutoSize = True
        Me.CopyClose_Chk.Location = New System.Drawing.Point(7, 390)
        Me.CopyClose_Chk.Name = "CopyClose_Chk"
        Me.CopyClose_Chk.Size = New System.Drawing.Size(108, 16)
        Me.CopyClose_Chk.TabIndex = 20
        Me.CopyClose_Chk.Text = "复制后关闭窗体"
        Me.CopyClose_Chk.UseVisualStyleBackColor = True
        '
        'Formula_Chk
        '
        Me.Formula_Chk.AutoSize = True
        Me.Formula_Chk.Location = New System.Drawing.Point(136, 390)
        Me.Formula_Chk.Name = "Formula_Chk"
        Me.Formula_Chk.Size = New System.Drawing.Size(108, 16)
        Me.Formula_Chk.TabIndex = 20
        Me.Formula_Chk.Text = "常规复制为公式"
        Me.Formula_Chk.UseVisualStyleBackColor = True
        '
        '多功能数据统计
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(270, 418)
        Me.Controls.Add(Me.Formula_Chk)
        Me.Controls.Add(Me.CopyClose_Chk)
        Me.Controls.Add(Me.SelectAddress)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Button6)
        Me.Name = "多功能数据统计"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "多功能数据统计"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents SelectAddress As System.Windows.Forms.Label
    Friend WithEvents CopyClose_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Formula_Chk As System.Windows.Forms.CheckBox
End Class
