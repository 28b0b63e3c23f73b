<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量复制图形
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Down_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Right_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CopyCount_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        CType(Me.Down_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Right_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CopyCount_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "向下偏移"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "向右偏移"
        '
        'Down_Nud
        '
        Me.Down_Nud.Location = New System.Drawing.Point(84, 11)
        Me.Down_Nud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Down_Nud.Name = "Down_Nud"
        Me.Down_Nud.Size = New System.Drawing.Size(85, 21)
        Me.Down_Nud.TabIndex = 1
        '
        'Right_Nud
        '
        Me.Right_Nud.Location = New System.Drawing.Point(83, 42)
        Me.Right_Nud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Right_Nud.Name = "Right_Nud"
        Me.Right_Nud.Size = New System.Drawing.Size(85, 21)
        Me.Right_Nud.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "复制数量"
        '
        'CopyCount_Nud
        '
        Me.CopyCount_Nud.Location = New System.Drawing.Point(83, 75)
        Me.CopyCount_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CopyCount_Nud.Name = "CopyCount_Nud"
        Me.CopyCount_Nud.Size = New System.Drawing.Size(85, 21)
        Me.CopyCount_Nud.TabIndex = 1
        Me.CopyCount_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(174, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "mm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(174, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "mm"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(237, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 46)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始复制"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(236, 62)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 35)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(192, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(26, 19)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "Height"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(192, 44)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(26, 19)
        Me.Button4.TabIndex = 19
        Me.Button4.Text = "Width"
        Me.Button4.UseVisualStyleBackColor = True
        '
        '批量复制图形
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 108)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CopyCount_Nud)
        Me.Controls.Add(Me.Right_Nud)
        Me.Controls.Add(Me.Down_Nud)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Name = "批量复制图形"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量复制图形"
        Me.TopMost = True
        CType(Me.Down_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Right_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CopyCount_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Down_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Right_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CopyCount_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
