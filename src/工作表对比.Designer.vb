<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 工作表对比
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
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Book1_Com = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Sheet1_Com = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Range1_Com = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Range2_Com = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Book2_Com = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Sheet2_Com = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Dif_Chk = New System.Windows.Forms.CheckBox
        Me.Same_Chk = New System.Windows.Forms.CheckBox
        Me.Result_Chk = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工作薄"
        '
        'Book1_Com
        '
        Me.Book1_Com.FormattingEnabled = True
        Me.Book1_Com.Location = New System.Drawing.Point(62, 23)
        Me.Book1_Com.Name = "Book1_Com"
        Me.Book1_Com.Size = New System.Drawing.Size(122, 20)
        Me.Book1_Com.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "工作表"
        '
        'Sheet1_Com
        '
        Me.Sheet1_Com.FormattingEnabled = True
        Me.Sheet1_Com.Location = New System.Drawing.Point(62, 49)
        Me.Sheet1_Com.Name = "Sheet1_Com"
        Me.Sheet1_Com.Size = New System.Drawing.Size(122, 20)
        Me.Sheet1_Com.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "对比区域"
        '
        'Range1_Com
        '
        Me.Range1_Com.FormattingEnabled = True
        Me.Range1_Com.Location = New System.Drawing.Point(74, 77)
        Me.Range1_Com.Name = "Range1_Com"
        Me.Range1_Com.Size = New System.Drawing.Size(110, 20)
        Me.Range1_Com.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Range1_Com)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Book1_Com)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Sheet1_Com)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(194, 108)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "对比区域1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Range2_Com)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Book2_Com)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Sheet2_Com)
        Me.GroupBox2.Location = New System.Drawing.Point(220, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(194, 108)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "对比区域2"
        '
        'Range2_Com
        '
        Me.Range2_Com.FormattingEnabled = True
        Me.Range2_Com.Location = New System.Drawing.Point(74, 77)
        Me.Range2_Com.Name = "Range2_Com"
        Me.Range2_Com.Size = New System.Drawing.Size(110, 20)
        Me.Range2_Com.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "工作薄"
        '
        'Book2_Com
        '
        Me.Book2_Com.FormattingEnabled = True
        Me.Book2_Com.Location = New System.Drawing.Point(62, 23)
        Me.Book2_Com.Name = "Book2_Com"
        Me.Book2_Com.Size = New System.Drawing.Size(122, 20)
        Me.Book2_Com.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "工作表"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "对比区域"
        '
        'Sheet2_Com
        '
        Me.Sheet2_Com.FormattingEnabled = True
        Me.Sheet2_Com.Location = New System.Drawing.Point(62, 49)
        Me.Sheet2_Com.Name = "Sheet2_Com"
        Me.Sheet2_Com.Size = New System.Drawing.Size(122, 20)
        Me.Sheet2_Com.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(254, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 50)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始对比"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(353, 125)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(61, 49)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Same_Chk)
        Me.GroupBox3.Controls.Add(Me.Dif_Chk)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 125)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(142, 49)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "在原表中颜色标记"
        '
        'Dif_Chk
        '
        Me.Dif_Chk.AutoSize = True
        Me.Dif_Chk.Location = New System.Drawing.Point(9, 23)
        Me.Dif_Chk.Name = "Dif_Chk"
        Me.Dif_Chk.Size = New System.Drawing.Size(60, 16)
        Me.Dif_Chk.TabIndex = 0
        Me.Dif_Chk.Text = "不同项"
        Me.Dif_Chk.UseVisualStyleBackColor = True
        '
        'Same_Chk
        '
        Me.Same_Chk.AutoSize = True
        Me.Same_Chk.Location = New System.Drawing.Point(75, 23)
        Me.Same_Chk.Name = "Same_Chk"
        Me.Same_Chk.Size = New System.Drawing.Size(60, 16)
        Me.Same_Chk.TabIndex = 0
        Me.Same_Chk.Text = "相同项"
        Me.Same_Chk.UseVisualStyleBackColor = True
        '
        'Result_Chk
        '
        Me.Result_Chk.AutoSize = True
        Me.Result_Chk.Location = New System.Drawing.Point(154, 148)
        Me.Result_Chk.Name = "Result_Chk"
        Me.Result_Chk.Size = New System.Drawing.Size(96, 16)
        Me.Result_Chk.TabIndex = 0
        Me.Result_Chk.Text = "输出对比报告"
        Me.Result_Chk.UseVisualStyleBackColor = True
        '
        '工作表对比
        '
        Me.ClientSize = New System.Drawing.Size(422, 176)
        Me.Controls.Add(Me.Result_Chk)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "工作表对比"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "工作表对比"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Book1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Sheet1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Range1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Range2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Book2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Sheet2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Same_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Dif_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Result_Chk As System.Windows.Forms.CheckBox
End Class
