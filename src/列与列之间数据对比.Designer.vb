<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 列与列之间数据对比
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
        Me.Column1_com = New System.Windows.Forms.ComboBox()
        Me.Sheet1_Com = New System.Windows.Forms.ComboBox()
        Me.Book1_Com = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Column2_Com = New System.Windows.Forms.ComboBox()
        Me.Book2_Com = New System.Windows.Forms.ComboBox()
        Me.Sheet2_Com = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.IgnoreCase_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Column1_com)
        Me.GroupBox1.Controls.Add(Me.Sheet1_Com)
        Me.GroupBox1.Controls.Add(Me.Book1_Com)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 114)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "列1"
        '
        'Column1_com
        '
        Me.Column1_com.FormattingEnabled = True
        Me.Column1_com.Location = New System.Drawing.Point(54, 83)
        Me.Column1_com.Name = "Column1_com"
        Me.Column1_com.Size = New System.Drawing.Size(186, 20)
        Me.Column1_com.TabIndex = 1
        '
        'Sheet1_Com
        '
        Me.Sheet1_Com.FormattingEnabled = True
        Me.Sheet1_Com.Location = New System.Drawing.Point(54, 50)
        Me.Sheet1_Com.Name = "Sheet1_Com"
        Me.Sheet1_Com.Size = New System.Drawing.Size(186, 20)
        Me.Sheet1_Com.TabIndex = 1
        '
        'Book1_Com
        '
        Me.Book1_Com.FormattingEnabled = True
        Me.Book1_Com.Location = New System.Drawing.Point(54, 13)
        Me.Book1_Com.Name = "Book1_Com"
        Me.Book1_Com.Size = New System.Drawing.Size(186, 20)
        Me.Book1_Com.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "列"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "工作表"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工作薄"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Column2_Com)
        Me.GroupBox2.Controls.Add(Me.Book2_Com)
        Me.GroupBox2.Controls.Add(Me.Sheet2_Com)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(262, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(261, 114)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "列2"
        '
        'Column2_Com
        '
        Me.Column2_Com.FormattingEnabled = True
        Me.Column2_Com.Location = New System.Drawing.Point(60, 83)
        Me.Column2_Com.Name = "Column2_Com"
        Me.Column2_Com.Size = New System.Drawing.Size(195, 20)
        Me.Column2_Com.TabIndex = 1
        '
        'Book2_Com
        '
        Me.Book2_Com.FormattingEnabled = True
        Me.Book2_Com.Location = New System.Drawing.Point(60, 13)
        Me.Book2_Com.Name = "Book2_Com"
        Me.Book2_Com.Size = New System.Drawing.Size(195, 20)
        Me.Book2_Com.TabIndex = 1
        '
        'Sheet2_Com
        '
        Me.Sheet2_Com.FormattingEnabled = True
        Me.Sheet2_Com.Location = New System.Drawing.Point(60, 50)
        Me.Sheet2_Com.Name = "Sheet2_Com"
        Me.Sheet2_Com.Size = New System.Drawing.Size(195, 20)
        Me.Sheet2_Com.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "工作薄"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "工作表"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "列"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(326, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 32)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "开始对比"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(441, 133)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 32)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'IgnoreCase_Chk
        '
        Me.IgnoreCase_Chk.AutoSize = True
        Me.IgnoreCase_Chk.Location = New System.Drawing.Point(13, 137)
        Me.IgnoreCase_Chk.Name = "IgnoreCase_Chk"
        Me.IgnoreCase_Chk.Size = New System.Drawing.Size(96, 16)
        Me.IgnoreCase_Chk.TabIndex = 18
        Me.IgnoreCase_Chk.Text = "不区分大小写"
        Me.IgnoreCase_Chk.UseVisualStyleBackColor = True
        '
        '列与列之间数据对比
        '
        Me.ClientSize = New System.Drawing.Size(525, 167)
        Me.Controls.Add(Me.IgnoreCase_Chk)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "列与列之间数据对比"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "列与列之间数据对比"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Column1_com As System.Windows.Forms.ComboBox
    Friend WithEvents Sheet1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Book1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Book2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Sheet2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents IgnoreCase_Chk As System.Windows.Forms.CheckBox
End Class
