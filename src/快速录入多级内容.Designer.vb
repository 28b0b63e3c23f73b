<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速录入多级内容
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
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Text1_Com = New System.Windows.Forms.ComboBox()
        Me.Text2_Com = New System.Windows.Forms.ComboBox()
        Me.Text3_Com = New System.Windows.Forms.ComboBox()
        Me.Text4_Com = New System.Windows.Forms.ComboBox()
        Me.Text5_Com = New System.Windows.Forms.ComboBox()
        Me.Text6_Com = New System.Windows.Forms.ComboBox()
        Me.T1 = New System.Windows.Forms.Label()
        Me.T2 = New System.Windows.Forms.Label()
        Me.T3 = New System.Windows.Forms.Label()
        Me.T4 = New System.Windows.Forms.Label()
        Me.T5 = New System.Windows.Forms.Label()
        Me.T6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.T7 = New System.Windows.Forms.Label()
        Me.Text7_Com = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Next_Chk = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(457, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(3, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(465, 22)
        Me.TabControl1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 275)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 34)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "新增模板"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Text1_Com
        '
        Me.Text1_Com.FormattingEnabled = True
        Me.Text1_Com.Location = New System.Drawing.Point(165, 41)
        Me.Text1_Com.Name = "Text1_Com"
        Me.Text1_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text1_Com.TabIndex = 0
        '
        'Text2_Com
        '
        Me.Text2_Com.FormattingEnabled = True
        Me.Text2_Com.Location = New System.Drawing.Point(165, 67)
        Me.Text2_Com.Name = "Text2_Com"
        Me.Text2_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text2_Com.TabIndex = 0
        '
        'Text3_Com
        '
        Me.Text3_Com.FormattingEnabled = True
        Me.Text3_Com.Location = New System.Drawing.Point(165, 93)
        Me.Text3_Com.Name = "Text3_Com"
        Me.Text3_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text3_Com.TabIndex = 0
        '
        'Text4_Com
        '
        Me.Text4_Com.FormattingEnabled = True
        Me.Text4_Com.Location = New System.Drawing.Point(165, 119)
        Me.Text4_Com.Name = "Text4_Com"
        Me.Text4_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text4_Com.TabIndex = 0
        '
        'Text5_Com
        '
        Me.Text5_Com.FormattingEnabled = True
        Me.Text5_Com.Location = New System.Drawing.Point(165, 145)
        Me.Text5_Com.Name = "Text5_Com"
        Me.Text5_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text5_Com.TabIndex = 0
        '
        'Text6_Com
        '
        Me.Text6_Com.FormattingEnabled = True
        Me.Text6_Com.Location = New System.Drawing.Point(165, 175)
        Me.Text6_Com.Name = "Text6_Com"
        Me.Text6_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text6_Com.TabIndex = 0
        '
        'T1
        '
        Me.T1.ForeColor = System.Drawing.Color.Gray
        Me.T1.Location = New System.Drawing.Point(41, 40)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(118, 20)
        Me.T1.TabIndex = 1
        Me.T1.Text = "Label1"
        '
        'T2
        '
        Me.T2.ForeColor = System.Drawing.Color.Gray
        Me.T2.Location = New System.Drawing.Point(41, 69)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(118, 20)
        Me.T2.TabIndex = 1
        Me.T2.Text = "Label1"
        '
        'T3
        '
        Me.T3.ForeColor = System.Drawing.Color.Gray
        Me.T3.Location = New System.Drawing.Point(41, 95)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(118, 20)
        Me.T3.TabIndex = 1
        Me.T3.Text = "Label1"
        '
        'T4
        '
        Me.T4.ForeColor = System.Drawing.Color.Gray
        Me.T4.Location = New System.Drawing.Point(41, 121)
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(118, 20)
        Me.T4.TabIndex = 1
        Me.T4.Text = "Label1"
        '
        'T5
        '
        Me.T5.ForeColor = System.Drawing.Color.Gray
        Me.T5.Location = New System.Drawing.Point(41, 147)
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(118, 20)
        Me.T5.TabIndex = 1
        Me.T5.Text = "Label1"
        '
        'T6
        '
        Me.T6.ForeColor = System.Drawing.Color.Gray
        Me.T6.Location = New System.Drawing.Point(41, 174)
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(118, 20)
        Me.T6.TabIndex = 1
        Me.T6.Text = "Label1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(43, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 17)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "标题"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(165, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 17)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "文本内容"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(11, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "1级"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Silver
        Me.Label11.Location = New System.Drawing.Point(11, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "2级"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(11, 95)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "3级"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Silver
        Me.Label13.Location = New System.Drawing.Point(11, 121)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "4级"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Silver
        Me.Label14.Location = New System.Drawing.Point(11, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "5级"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(11, 174)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "6级"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.T7)
        Me.GroupBox1.Controls.Add(Me.T6)
        Me.GroupBox1.Controls.Add(Me.T1)
        Me.GroupBox1.Controls.Add(Me.T2)
        Me.GroupBox1.Controls.Add(Me.Text7_Com)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Text6_Com)
        Me.GroupBox1.Controls.Add(Me.T3)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Text5_Com)
        Me.GroupBox1.Controls.Add(Me.Text1_Com)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.T5)
        Me.GroupBox1.Controls.Add(Me.Text4_Com)
        Me.GroupBox1.Controls.Add(Me.Text2_Com)
        Me.GroupBox1.Controls.Add(Me.T4)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Text3_Com)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(460, 229)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(11, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "7级"
        '
        'T7
        '
        Me.T7.ForeColor = System.Drawing.Color.Gray
        Me.T7.Location = New System.Drawing.Point(41, 197)
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(118, 20)
        Me.T7.TabIndex = 1
        Me.T7.Text = "Label1"
        '
        'Text7_Com
        '
        Me.Text7_Com.FormattingEnabled = True
        Me.Text7_Com.Location = New System.Drawing.Point(165, 198)
        Me.Text7_Com.Name = "Text7_Com"
        Me.Text7_Com.Size = New System.Drawing.Size(289, 20)
        Me.Text7_Com.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(263, 275)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(148, 34)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "录入到单元格"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Gray
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(422, 275)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(46, 34)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "帮助"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(12, 319)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 12)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "录入时，请把光标放在起始单元格"
        '
        'Next_Chk
        '
        Me.Next_Chk.AutoSize = True
        Me.Next_Chk.Location = New System.Drawing.Point(267, 315)
        Me.Next_Chk.Name = "Next_Chk"
        Me.Next_Chk.Size = New System.Drawing.Size(144, 16)
        Me.Next_Chk.TabIndex = 24
        Me.Next_Chk.Text = "自动跳转下一个单元格"
        Me.Next_Chk.UseVisualStyleBackColor = True
        '
        '快速录入多级内容
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(471, 340)
        Me.Controls.Add(Me.Next_Chk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "快速录入多级内容"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速录入多级内容"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents T6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents T5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents T3 As System.Windows.Forms.Label
    Friend WithEvents T2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.Label
    Friend WithEvents Text6_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Text5_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Text4_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Text3_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Text2_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Text1_Com As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents T7 As System.Windows.Forms.Label
    Friend WithEvents Text7_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Next_Chk As System.Windows.Forms.CheckBox
End Class
