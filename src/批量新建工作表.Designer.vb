<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量新建工作表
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Template_com = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NumDig_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumStep_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumStart_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ShtCount_Nud = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SySTmp_List = New System.Windows.Forms.ListBox()
        Me.BookAdd_chk = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumDig_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumStep_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumStart_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShtCount_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "根据下列方式批量新建工作表"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(327, 341)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 32)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始新建"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(453, 341)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(59, 32)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(325, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "内容预览"
        '
        'L1
        '
        Me.L1.FormattingEnabled = True
        Me.L1.ItemHeight = 12
        Me.L1.Location = New System.Drawing.Point(327, 31)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(185, 304)
        Me.L1.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(108, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "模版："
        '
        'Template_com
        '
        Me.Template_com.FormattingEnabled = True
        Me.Template_com.Location = New System.Drawing.Point(155, 28)
        Me.Template_com.Name = "Template_com"
        Me.Template_com.Size = New System.Drawing.Size(143, 20)
        Me.Template_com.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "数  量"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ShtCount_Nud)
        Me.GroupBox1.Controls.Add(Me.NumDig_Nud)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Template_com)
        Me.GroupBox1.Controls.Add(Me.NumStep_Nud)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.NumStart_Nud)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(309, 98)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "数字序列  (可文本+序号 如 文本&&# )"
        '
        'NumDig_Nud
        '
        Me.NumDig_Nud.Location = New System.Drawing.Point(247, 59)
        Me.NumDig_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumDig_Nud.Name = "NumDig_Nud"
        Me.NumDig_Nud.Size = New System.Drawing.Size(51, 21)
        Me.NumDig_Nud.TabIndex = 1
        Me.NumDig_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(212, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "位数"
        '
        'NumStep_Nud
        '
        Me.NumStep_Nud.Location = New System.Drawing.Point(155, 59)
        Me.NumStep_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumStep_Nud.Name = "NumStep_Nud"
        Me.NumStep_Nud.Size = New System.Drawing.Size(51, 21)
        Me.NumStep_Nud.TabIndex = 1
        Me.NumStep_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(108, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "步长"
        '
        'NumStart_Nud
        '
        Me.NumStart_Nud.Location = New System.Drawing.Point(51, 59)
        Me.NumStart_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumStart_Nud.Name = "NumStart_Nud"
        Me.NumStart_Nud.Size = New System.Drawing.Size(51, 21)
        Me.NumStart_Nud.TabIndex = 1
        Me.NumStart_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "起始值"
        '
        'ShtCount_Nud
        '
        Me.ShtCount_Nud.Location = New System.Drawing.Point(51, 27)
        Me.ShtCount_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ShtCount_Nud.Name = "ShtCount_Nud"
        Me.ShtCount_Nud.Size = New System.Drawing.Size(51, 21)
        Me.ShtCount_Nud.TabIndex = 24
        Me.ShtCount_Nud.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SySTmp_List)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(299, 160)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "内置模板(双击应用)"
        '
        'SySTmp_List
        '
        Me.SySTmp_List.FormattingEnabled = True
        Me.SySTmp_List.ItemHeight = 12
        Me.SySTmp_List.Location = New System.Drawing.Point(7, 21)
        Me.SySTmp_List.Name = "SySTmp_List"
        Me.SySTmp_List.Size = New System.Drawing.Size(283, 136)
        Me.SySTmp_List.TabIndex = 0
        '
        'BookAdd_chk
        '
        Me.BookAdd_chk.AutoSize = True
        Me.BookAdd_chk.Location = New System.Drawing.Point(14, 319)
        Me.BookAdd_chk.Name = "BookAdd_chk"
        Me.BookAdd_chk.Size = New System.Drawing.Size(108, 16)
        Me.BookAdd_chk.TabIndex = 28
        Me.BookAdd_chk.Text = "新建工作薄存放"
        Me.BookAdd_chk.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(4, 346)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(118, 27)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "以单元格内容新建"
        Me.Button2.UseVisualStyleBackColor = True
        '
        '批量新建工作表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 376)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BookAdd_chk)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "批量新建工作表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量新建工作表"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumDig_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumStep_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumStart_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShtCount_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Template_com As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NumDig_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumStep_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumStart_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents SySTmp_List As System.Windows.Forms.ListBox
    Friend WithEvents ShtCount_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents BookAdd_chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
