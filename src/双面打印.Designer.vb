<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 双面打印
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EndP_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Count_Nud = New System.Windows.Forms.NumericUpDown()
        Me.StartP_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.All_Rad = New System.Windows.Forms.RadioButton()
        Me.Even_Rad = New System.Windows.Forms.RadioButton()
        Me.Odd_Rad = New System.Windows.Forms.RadioButton()
        Me.ReverserOrder_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.EndP_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Count_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartP_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EndP_Nud)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Count_Nud)
        Me.GroupBox1.Controls.Add(Me.StartP_Nud)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.All_Rad)
        Me.GroupBox1.Controls.Add(Me.Even_Rad)
        Me.GroupBox1.Controls.Add(Me.Odd_Rad)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "打印选项"
        '
        'EndP_Nud
        '
        Me.EndP_Nud.Location = New System.Drawing.Point(179, 55)
        Me.EndP_Nud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.EndP_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndP_Nud.Name = "EndP_Nud"
        Me.EndP_Nud.Size = New System.Drawing.Size(69, 21)
        Me.EndP_Nud.TabIndex = 2
        Me.EndP_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(144, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "份"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(249, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "页"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(144, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "页到"
        '
        'Count_Nud
        '
        Me.Count_Nud.Location = New System.Drawing.Point(66, 83)
        Me.Count_Nud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Count_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Count_Nud.Name = "Count_Nud"
        Me.Count_Nud.Size = New System.Drawing.Size(69, 21)
        Me.Count_Nud.TabIndex = 2
        Me.Count_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'StartP_Nud
        '
        Me.StartP_Nud.Location = New System.Drawing.Point(66, 55)
        Me.StartP_Nud.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.StartP_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartP_Nud.Name = "StartP_Nud"
        Me.StartP_Nud.Size = New System.Drawing.Size(69, 21)
        Me.StartP_Nud.TabIndex = 2
        Me.StartP_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "打印份数"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "页码范围"
        '
        'All_Rad
        '
        Me.All_Rad.AutoSize = True
        Me.All_Rad.Location = New System.Drawing.Point(185, 21)
        Me.All_Rad.Name = "All_Rad"
        Me.All_Rad.Size = New System.Drawing.Size(83, 16)
        Me.All_Rad.TabIndex = 0
        Me.All_Rad.TabStop = True
        Me.All_Rad.Text = "打印所有页"
        Me.All_Rad.UseVisualStyleBackColor = True
        '
        'Even_Rad
        '
        Me.Even_Rad.AutoSize = True
        Me.Even_Rad.Location = New System.Drawing.Point(96, 21)
        Me.Even_Rad.Name = "Even_Rad"
        Me.Even_Rad.Size = New System.Drawing.Size(83, 16)
        Me.Even_Rad.TabIndex = 0
        Me.Even_Rad.TabStop = True
        Me.Even_Rad.Text = "打印偶数页"
        Me.Even_Rad.UseVisualStyleBackColor = True
        '
        'Odd_Rad
        '
        Me.Odd_Rad.AutoSize = True
        Me.Odd_Rad.Location = New System.Drawing.Point(7, 21)
        Me.Odd_Rad.Name = "Odd_Rad"
        Me.Odd_Rad.Size = New System.Drawing.Size(83, 16)
        Me.Odd_Rad.TabIndex = 0
        Me.Odd_Rad.TabStop = True
        Me.Odd_Rad.Text = "打印奇数页"
        Me.Odd_Rad.UseVisualStyleBackColor = True
        '
        'ReverserOrder_Chk
        '
        Me.ReverserOrder_Chk.AutoSize = True
        Me.ReverserOrder_Chk.Location = New System.Drawing.Point(14, 143)
        Me.ReverserOrder_Chk.Name = "ReverserOrder_Chk"
        Me.ReverserOrder_Chk.Size = New System.Drawing.Size(72, 16)
        Me.ReverserOrder_Chk.TabIndex = 1
        Me.ReverserOrder_Chk.Text = "逆序打印"
        Me.ReverserOrder_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(134, 136)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 29)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始打印"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(225, 134)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 32)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '双面打印
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(311, 172)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ReverserOrder_Chk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "双面打印"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "双面打印"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.EndP_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Count_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartP_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EndP_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StartP_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents All_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Even_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Odd_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Count_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ReverserOrder_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
