<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 高亮显示关键字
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用在代码编辑器中的修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Words_Com = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Black_Rad = New System.Windows.Forms.RadioButton
        Me.Pink_Rad = New System.Windows.Forms.RadioButton
        Me.Green_Rad = New System.Windows.Forms.RadioButton
        Me.Blue_Rad = New System.Windows.Forms.RadioButton
        Me.Red_Rad = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Size_Nud = New System.Windows.Forms.NumericUpDown
        Me.Underline_Chk = New System.Windows.Forms.CheckBox
        Me.Italic_Chk = New System.Windows.Forms.CheckBox
        Me.Bold_Chk = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Super_Rad = New System.Windows.Forms.RadioButton
        Me.Sub_Rad = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Size_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "关键字(支持正则)"
        '
        'Words_Com
        '
        Me.Words_Com.FormattingEnabled = True
        Me.Words_Com.Location = New System.Drawing.Point(120, 5)
        Me.Words_Com.Name = "Words_Com"
        Me.Words_Com.Size = New System.Drawing.Size(172, 20)
        Me.Words_Com.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Black_Rad)
        Me.GroupBox1.Controls.Add(Me.Pink_Rad)
        Me.GroupBox1.Controls.Add(Me.Green_Rad)
        Me.GroupBox1.Controls.Add(Me.Blue_Rad)
        Me.GroupBox1.Controls.Add(Me.Red_Rad)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 52)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "字体颜色"
        '
        'Black_Rad
        '
        Me.Black_Rad.AutoSize = True
        Me.Black_Rad.Location = New System.Drawing.Point(219, 20)
        Me.Black_Rad.Name = "Black_Rad"
        Me.Black_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Black_Rad.TabIndex = 0
        Me.Black_Rad.TabStop = True
        Me.Black_Rad.Text = "黑色"
        Me.Black_Rad.UseVisualStyleBackColor = True
        '
        'Pink_Rad
        '
        Me.Pink_Rad.AutoSize = True
        Me.Pink_Rad.Location = New System.Drawing.Point(166, 20)
        Me.Pink_Rad.Name = "Pink_Rad"
        Me.Pink_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Pink_Rad.TabIndex = 0
        Me.Pink_Rad.TabStop = True
        Me.Pink_Rad.Text = "粉色"
        Me.Pink_Rad.UseVisualStyleBackColor = True
        '
        'Green_Rad
        '
        Me.Green_Rad.AutoSize = True
        Me.Green_Rad.Location = New System.Drawing.Point(113, 20)
        Me.Green_Rad.Name = "Green_Rad"
        Me.Green_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Green_Rad.TabIndex = 0
        Me.Green_Rad.TabStop = True
        Me.Green_Rad.Text = "绿色"
        Me.Green_Rad.UseVisualStyleBackColor = True
        '
        'Blue_Rad
        '
        Me.Blue_Rad.AutoSize = True
        Me.Blue_Rad.Location = New System.Drawing.Point(60, 20)
        Me.Blue_Rad.Name = "Blue_Rad"
        Me.Blue_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Blue_Rad.TabIndex = 0
        Me.Blue_Rad.TabStop = True
        Me.Blue_Rad.Text = "蓝色"
        Me.Blue_Rad.UseVisualStyleBackColor = True
        '
        'Red_Rad
        '
        Me.Red_Rad.AutoSize = True
        Me.Red_Rad.Location = New System.Drawing.Point(7, 20)
        Me.Red_Rad.Name = "Red_Rad"
        Me.Red_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Red_Rad.TabIndex = 0
        Me.Red_Rad.TabStop = True
        Me.Red_Rad.Text = "红色"
        Me.Red_Rad.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.Sub_Rad)
        Me.GroupBox2.Controls.Add(Me.Super_Rad)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Size_Nud)
        Me.GroupBox2.Controls.Add(Me.Underline_Chk)
        Me.GroupBox2.Controls.Add(Me.Italic_Chk)
        Me.GroupBox2.Controls.Add(Me.Bold_Chk)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(287, 69)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "字体样式"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(183, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "大小"
        '
        'Size_Nud
        '
        Me.Size_Nud.Location = New System.Drawing.Point(218, 20)
        Me.Size_Nud.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.Size_Nud.Name = "Size_Nud"
        Me.Size_Nud.Size = New System.Drawing.Size(59, 21)
        Me.Size_Nud.TabIndex = 1
        Me.Size_Nud.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Underline_Chk
        '
        Me.Underline_Chk.AutoSize = True
        Me.Underline_Chk.Location = New System.Drawing.Point(112, 21)
        Me.Underline_Chk.Name = "Underline_Chk"
        Me.Underline_Chk.Size = New System.Drawing.Size(60, 16)
        Me.Underline_Chk.TabIndex = 0
        Me.Underline_Chk.Text = "下划线"
        Me.Underline_Chk.UseVisualStyleBackColor = True
        '
        'Italic_Chk
        '
        Me.Italic_Chk.AutoSize = True
        Me.Italic_Chk.Location = New System.Drawing.Point(58, 21)
        Me.Italic_Chk.Name = "Italic_Chk"
        Me.Italic_Chk.Size = New System.Drawing.Size(48, 16)
        Me.Italic_Chk.TabIndex = 0
        Me.Italic_Chk.Text = "倾斜"
        Me.Italic_Chk.UseVisualStyleBackColor = True
        '
        'Bold_Chk
        '
        Me.Bold_Chk.AutoSize = True
        Me.Bold_Chk.Location = New System.Drawing.Point(7, 21)
        Me.Bold_Chk.Name = "Bold_Chk"
        Me.Bold_Chk.Size = New System.Drawing.Size(48, 16)
        Me.Bold_Chk.TabIndex = 0
        Me.Bold_Chk.Text = "加粗"
        Me.Bold_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(312, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 45)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始标记"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Gray
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(312, 58)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 34)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "帮助"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Super_Rad
        '
        Me.Super_Rad.AutoSize = True
        Me.Super_Rad.Location = New System.Drawing.Point(7, 44)
        Me.Super_Rad.Name = "Super_Rad"
        Me.Super_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Super_Rad.TabIndex = 3
        Me.Super_Rad.TabStop = True
        Me.Super_Rad.Text = "上标"
        Me.Super_Rad.UseVisualStyleBackColor = True
        '
        'Sub_Rad
        '
        Me.Sub_Rad.AutoSize = True
        Me.Sub_Rad.Location = New System.Drawing.Point(58, 44)
        Me.Sub_Rad.Name = "Sub_Rad"
        Me.Sub_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Sub_Rad.TabIndex = 3
        Me.Sub_Rad.TabStop = True
        Me.Sub_Rad.Text = "下标"
        Me.Sub_Rad.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(112, 44)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "正常"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        '高亮显示关键字
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 171)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Words_Com)
        Me.Controls.Add(Me.Label1)
        Me.Name = "高亮显示关键字"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "高亮显示关键字"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Size_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Words_Com As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Black_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Pink_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Green_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Blue_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Red_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Size_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Underline_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Italic_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Bold_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Sub_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Super_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton

End Class
