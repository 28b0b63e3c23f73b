<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 统一加减乘除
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
        Me.Plus_Rad = New System.Windows.Forms.RadioButton()
        Me.Less_Rad = New System.Windows.Forms.RadioButton()
        Me.Multiply_Rad = New System.Windows.Forms.RadioButton()
        Me.Except_Rad = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Num_Nud = New System.Windows.Forms.NumericUpDown()
        CType(Me.Num_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Plus_Rad
        '
        Me.Plus_Rad.AutoSize = True
        Me.Plus_Rad.Location = New System.Drawing.Point(15, 15)
        Me.Plus_Rad.Name = "Plus_Rad"
        Me.Plus_Rad.Size = New System.Drawing.Size(35, 16)
        Me.Plus_Rad.TabIndex = 0
        Me.Plus_Rad.TabStop = True
        Me.Plus_Rad.Text = "加"
        Me.Plus_Rad.UseVisualStyleBackColor = True
        '
        'Less_Rad
        '
        Me.Less_Rad.AutoSize = True
        Me.Less_Rad.Location = New System.Drawing.Point(65, 15)
        Me.Less_Rad.Name = "Less_Rad"
        Me.Less_Rad.Size = New System.Drawing.Size(35, 16)
        Me.Less_Rad.TabIndex = 0
        Me.Less_Rad.TabStop = True
        Me.Less_Rad.Text = "减"
        Me.Less_Rad.UseVisualStyleBackColor = True
        '
        'Multiply_Rad
        '
        Me.Multiply_Rad.AutoSize = True
        Me.Multiply_Rad.Location = New System.Drawing.Point(117, 15)
        Me.Multiply_Rad.Name = "Multiply_Rad"
        Me.Multiply_Rad.Size = New System.Drawing.Size(35, 16)
        Me.Multiply_Rad.TabIndex = 0
        Me.Multiply_Rad.TabStop = True
        Me.Multiply_Rad.Text = "乘"
        Me.Multiply_Rad.UseVisualStyleBackColor = True
        '
        'Except_Rad
        '
        Me.Except_Rad.AutoSize = True
        Me.Except_Rad.Location = New System.Drawing.Point(169, 15)
        Me.Except_Rad.Name = "Except_Rad"
        Me.Except_Rad.Size = New System.Drawing.Size(35, 16)
        Me.Except_Rad.TabIndex = 0
        Me.Except_Rad.TabStop = True
        Me.Except_Rad.Text = "除"
        Me.Except_Rad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(238, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 40)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "开始应用"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(238, 72)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 33)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "数值"
        '
        'Num_Nud
        '
        Me.Num_Nud.DecimalPlaces = 2
        Me.Num_Nud.Location = New System.Drawing.Point(56, 72)
        Me.Num_Nud.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Num_Nud.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.Num_Nud.Name = "Num_Nud"
        Me.Num_Nud.Size = New System.Drawing.Size(139, 21)
        Me.Num_Nud.TabIndex = 20
        '
        '统一加减乘除
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 116)
        Me.Controls.Add(Me.Num_Nud)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Except_Rad)
        Me.Controls.Add(Me.Multiply_Rad)
        Me.Controls.Add(Me.Less_Rad)
        Me.Controls.Add(Me.Plus_Rad)
        Me.Name = "统一加减乘除"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "统一加减乘除"
        Me.TopMost = True
        CType(Me.Num_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Plus_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Less_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Multiply_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Except_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Num_Nud As System.Windows.Forms.NumericUpDown
End Class
