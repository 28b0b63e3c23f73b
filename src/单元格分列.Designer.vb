<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 单元格分列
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
        Me.Result_Check = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Same_Check = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Blank_Check = New System.Windows.Forms.CheckBox()
        Me.SplitNum = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.All_Check = New System.Windows.Forms.CheckBox()
        Me.Reserved_Check = New System.Windows.Forms.CheckBox()
        Me.SplitText = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cn_Com = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.En_Com = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Num_Com = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Other_Com = New System.Windows.Forms.ComboBox()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Result_Check
        '
        Me.Result_Check.AutoSize = True
        Me.Result_Check.Location = New System.Drawing.Point(6, 187)
        Me.Result_Check.Name = "Result_Check"
        Me.Result_Check.Size = New System.Drawing.Size(156, 16)
        Me.Result_Check.TabIndex = 1
        Me.Result_Check.Text = "结果保存到新的工作表中"
        Me.Result_Check.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(249, 177)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 34)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始拆分"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(341, 177)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 34)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Other_Com)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Num_Com)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.En_Com)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Cn_Com)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Same_Check)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(380, 143)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "按类型拆分"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Same_Check
        '
        Me.Same_Check.AutoSize = True
        Me.Same_Check.Location = New System.Drawing.Point(7, 124)
        Me.Same_Check.Name = "Same_Check"
        Me.Same_Check.Size = New System.Drawing.Size(168, 16)
        Me.Same_Check.TabIndex = 1
        Me.Same_Check.Text = "相同类型放在同一个单元格"
        Me.Same_Check.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "按中文、英文、数字、其他类型分别存放"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Blank_Check)
        Me.TabPage2.Controls.Add(Me.SplitNum)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(380, 143)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "按字数拆分"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Blank_Check
        '
        Me.Blank_Check.AutoSize = True
        Me.Blank_Check.Location = New System.Drawing.Point(8, 63)
        Me.Blank_Check.Name = "Blank_Check"
        Me.Blank_Check.Size = New System.Drawing.Size(72, 16)
        Me.Blank_Check.TabIndex = 4
        Me.Blank_Check.Text = "忽略空格"
        Me.Blank_Check.UseVisualStyleBackColor = True
        '
        'SplitNum
        '
        Me.SplitNum.Location = New System.Drawing.Point(42, 13)
        Me.SplitNum.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.SplitNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SplitNum.Name = "SplitNum"
        Me.SplitNum.Size = New System.Drawing.Size(101, 21)
        Me.SplitNum.TabIndex = 3
        Me.SplitNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(149, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "个字符为一个单元格"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "分成"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckedListBox1)
        Me.TabPage1.Controls.Add(Me.All_Check)
        Me.TabPage1.Controls.Add(Me.Reserved_Check)
        Me.TabPage1.Controls.Add(Me.SplitText)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(380, 143)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "按字符拆分"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(6, 18)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(103, 100)
        Me.CheckedListBox1.TabIndex = 6
        '
        'All_Check
        '
        Me.All_Check.AutoSize = True
        Me.All_Check.Location = New System.Drawing.Point(6, 124)
        Me.All_Check.Name = "All_Check"
        Me.All_Check.Size = New System.Drawing.Size(48, 16)
        Me.All_Check.TabIndex = 4
        Me.All_Check.Text = "全选"
        Me.All_Check.UseVisualStyleBackColor = True
        '
        'Reserved_Check
        '
        Me.Reserved_Check.AutoSize = True
        Me.Reserved_Check.Location = New System.Drawing.Point(126, 102)
        Me.Reserved_Check.Name = "Reserved_Check"
        Me.Reserved_Check.Size = New System.Drawing.Size(108, 16)
        Me.Reserved_Check.TabIndex = 4
        Me.Reserved_Check.Text = "结果保留分割符"
        Me.Reserved_Check.UseVisualStyleBackColor = True
        '
        'SplitText
        '
        Me.SplitText.Location = New System.Drawing.Point(126, 33)
        Me.SplitText.Name = "SplitText"
        Me.SplitText.Size = New System.Drawing.Size(242, 21)
        Me.SplitText.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "分割的字符（用[^] 包含，如 :[^,]） "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "选择分割的字符"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(388, 169)
        Me.TabControl1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "中文："
        '
        'Cn_Com
        '
        Me.Cn_Com.FormattingEnabled = True
        Me.Cn_Com.Location = New System.Drawing.Point(45, 38)
        Me.Cn_Com.Name = "Cn_Com"
        Me.Cn_Com.Size = New System.Drawing.Size(137, 20)
        Me.Cn_Com.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "英文："
        '
        'En_Com
        '
        Me.En_Com.FormattingEnabled = True
        Me.En_Com.Location = New System.Drawing.Point(45, 64)
        Me.En_Com.Name = "En_Com"
        Me.En_Com.Size = New System.Drawing.Size(137, 20)
        Me.En_Com.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "数字："
        '
        'Num_Com
        '
        Me.Num_Com.FormattingEnabled = True
        Me.Num_Com.Location = New System.Drawing.Point(45, 90)
        Me.Num_Com.Name = "Num_Com"
        Me.Num_Com.Size = New System.Drawing.Size(137, 20)
        Me.Num_Com.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(195, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "其他："
        '
        'Other_Com
        '
        Me.Other_Com.FormattingEnabled = True
        Me.Other_Com.Location = New System.Drawing.Point(238, 38)
        Me.Other_Com.Name = "Other_Com"
        Me.Other_Com.Size = New System.Drawing.Size(135, 20)
        Me.Other_Com.TabIndex = 3
        '
        '单元格分列
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 214)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Result_Check)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "单元格分列"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "单元格分列"
        Me.TopMost = True
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.SplitNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Result_Check As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Same_Check As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Blank_Check As System.Windows.Forms.CheckBox
    Friend WithEvents SplitNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents All_Check As System.Windows.Forms.CheckBox
    Friend WithEvents Reserved_Check As System.Windows.Forms.CheckBox
    Friend WithEvents SplitText As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Other_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Num_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents En_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cn_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
