<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量插入分页符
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.insert1_Btn = New System.Windows.Forms.Button()
        Me.StartR_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Row_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.insert2_Btn = New System.Windows.Forms.Button()
        Me.RangeText_Text = New System.Windows.Forms.TextBox()
        Me.Column_Com = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.insert3_Btn = New System.Windows.Forms.Button()
        Me.Column1_Com = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Row_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(365, 264)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 39)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.insert1_Btn)
        Me.GroupBox1.Controls.Add(Me.StartR_Nud)
        Me.GroupBox1.Controls.Add(Me.Row_Nud)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox1.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 66)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "按行数插入"
        '
        'insert1_Btn
        '
        Me.insert1_Btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insert1_Btn.Location = New System.Drawing.Point(335, 20)
        Me.insert1_Btn.Name = "insert1_Btn"
        Me.insert1_Btn.Size = New System.Drawing.Size(84, 34)
        Me.insert1_Btn.TabIndex = 2
        Me.insert1_Btn.Text = "开始插入"
        Me.insert1_Btn.UseVisualStyleBackColor = True
        '
        'StartR_Nud
        '
        Me.StartR_Nud.Location = New System.Drawing.Point(29, 29)
        Me.StartR_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartR_Nud.Name = "StartR_Nud"
        Me.StartR_Nud.Size = New System.Drawing.Size(55, 21)
        Me.StartR_Nud.TabIndex = 1
        Me.StartR_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Row_Nud
        '
        Me.Row_Nud.Location = New System.Drawing.Point(173, 29)
        Me.Row_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Row_Nud.Name = "Row_Nud"
        Me.Row_Nud.Size = New System.Drawing.Size(47, 21)
        Me.Row_Nud.TabIndex = 1
        Me.Row_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(226, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "行插入一个分页符"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "从"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(93, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "行起，每隔"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.insert2_Btn)
        Me.GroupBox2.Controls.Add(Me.RangeText_Text)
        Me.GroupBox2.Controls.Add(Me.Column_Com)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox2.Location = New System.Drawing.Point(12, 86)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(425, 79)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "按内容插入（可使用 *和?）"
        '
        'insert2_Btn
        '
        Me.insert2_Btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insert2_Btn.Location = New System.Drawing.Point(335, 28)
        Me.insert2_Btn.Name = "insert2_Btn"
        Me.insert2_Btn.Size = New System.Drawing.Size(84, 34)
        Me.insert2_Btn.TabIndex = 2
        Me.insert2_Btn.Text = "开始插入"
        Me.insert2_Btn.UseVisualStyleBackColor = True
        '
        'RangeText_Text
        '
        Me.RangeText_Text.Location = New System.Drawing.Point(77, 47)
        Me.RangeText_Text.Name = "RangeText_Text"
        Me.RangeText_Text.Size = New System.Drawing.Size(143, 21)
        Me.RangeText_Text.TabIndex = 3
        '
        'Column_Com
        '
        Me.Column_Com.FormattingEnabled = True
        Me.Column_Com.Location = New System.Drawing.Point(77, 22)
        Me.Column_Com.Name = "Column_Com"
        Me.Column_Com.Size = New System.Drawing.Size(143, 20)
        Me.Column_Com.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(226, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "行插入一个分页符"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(7, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "遇到内容为"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(226, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "列中"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(54, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "在"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.insert3_Btn)
        Me.GroupBox3.Controls.Add(Me.Column1_Com)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox3.Location = New System.Drawing.Point(12, 175)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(425, 83)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "按内容插入（内容不一样）"
        '
        'insert3_Btn
        '
        Me.insert3_Btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insert3_Btn.Location = New System.Drawing.Point(335, 38)
        Me.insert3_Btn.Name = "insert3_Btn"
        Me.insert3_Btn.Size = New System.Drawing.Size(84, 34)
        Me.insert3_Btn.TabIndex = 2
        Me.insert3_Btn.Text = "开始插入"
        Me.insert3_Btn.UseVisualStyleBackColor = True
        '
        'Column1_Com
        '
        Me.Column1_Com.FormattingEnabled = True
        Me.Column1_Com.Location = New System.Drawing.Point(77, 24)
        Me.Column1_Com.Name = "Column1_Com"
        Me.Column1_Com.Size = New System.Drawing.Size(143, 20)
        Me.Column1_Com.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(7, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(305, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "遇到单元格和上一个单元格内容不一样就插入一个分页符"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(226, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "列中"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(54, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "在"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(12, 269)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 34)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "删除所有分页符"
        Me.Button1.UseVisualStyleBackColor = True
        '
        '批量插入分页符
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(446, 307)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "批量插入分页符"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量插入分页符"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Row_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents insert1_Btn As System.Windows.Forms.Button
    Friend WithEvents Row_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents insert2_Btn As System.Windows.Forms.Button
    Friend WithEvents RangeText_Text As System.Windows.Forms.TextBox
    Friend WithEvents Column_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents insert3_Btn As System.Windows.Forms.Button
    Friend WithEvents Column1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents StartR_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
