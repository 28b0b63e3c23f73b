<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 生成随机数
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Min_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Max_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Decimal_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Repeat_Chk = New System.Windows.Forms.CheckBox()
        CType(Me.Min_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Max_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Decimal_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "最小值"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "最大值"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "小数位"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "选定单元格，点击开始生成即可"
        '
        'Min_Nud
        '
        Me.Min_Nud.Location = New System.Drawing.Point(59, 7)
        Me.Min_Nud.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Min_Nud.Name = "Min_Nud"
        Me.Min_Nud.Size = New System.Drawing.Size(120, 21)
        Me.Min_Nud.TabIndex = 2
        '
        'Max_Nud
        '
        Me.Max_Nud.Location = New System.Drawing.Point(59, 37)
        Me.Max_Nud.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.Max_Nud.Name = "Max_Nud"
        Me.Max_Nud.Size = New System.Drawing.Size(120, 21)
        Me.Max_Nud.TabIndex = 2
        '
        'Decimal_Nud
        '
        Me.Decimal_Nud.Location = New System.Drawing.Point(59, 64)
        Me.Decimal_Nud.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Decimal_Nud.Name = "Decimal_Nud"
        Me.Decimal_Nud.Size = New System.Drawing.Size(120, 21)
        Me.Decimal_Nud.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(195, 37)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 43)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始生成"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(195, 86)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(71, 32)
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Repeat_Chk
        '
        Me.Repeat_Chk.AutoSize = True
        Me.Repeat_Chk.Location = New System.Drawing.Point(195, 9)
        Me.Repeat_Chk.Name = "Repeat_Chk"
        Me.Repeat_Chk.Size = New System.Drawing.Size(60, 16)
        Me.Repeat_Chk.TabIndex = 24
        Me.Repeat_Chk.Text = "不重复"
        Me.Repeat_Chk.UseVisualStyleBackColor = True
        '
        '生成随机数
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(278, 119)
        Me.Controls.Add(Me.Repeat_Chk)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Decimal_Nud)
        Me.Controls.Add(Me.Max_Nud)
        Me.Controls.Add(Me.Min_Nud)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "生成随机数"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "生成随机数"
        Me.TopMost = True
        CType(Me.Min_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Max_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Decimal_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Min_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Max_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Decimal_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Repeat_Chk As System.Windows.Forms.CheckBox
End Class
