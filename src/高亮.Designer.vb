<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 高亮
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
        Me.SelectR = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SelectR
        '
        Me.SelectR.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SelectR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SelectR.Location = New System.Drawing.Point(34, 6)
        Me.SelectR.Name = "SelectR"
        Me.SelectR.Size = New System.Drawing.Size(99, 27)
        Me.SelectR.TabIndex = 0
        '
        '高亮
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(10, 10)
        Me.Controls.Add(Me.SelectR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "高亮"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "高亮"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SelectR As System.Windows.Forms.Label
End Class
