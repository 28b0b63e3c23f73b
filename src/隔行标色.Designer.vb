<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 隔行标色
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Preview10 = New System.Windows.Forms.Label()
        Me.Preview8 = New System.Windows.Forms.Label()
        Me.Preview4 = New System.Windows.Forms.Label()
        Me.Preview6 = New System.Windows.Forms.Label()
        Me.Preview9 = New System.Windows.Forms.Label()
        Me.Preview7 = New System.Windows.Forms.Label()
        Me.Preview2 = New System.Windows.Forms.Label()
        Me.Preview3 = New System.Windows.Forms.Label()
        Me.Preview5 = New System.Windows.Forms.Label()
        Me.Preview1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NormalColor_Rab = New System.Windows.Forms.RadioButton()
        Me.ConditionalFormat_Rab = New System.Windows.Forms.RadioButton()
        Me.Color_Btn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StepRow_Com = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DeleteColor_Chk = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Preview10)
        Me.GroupBox1.Controls.Add(Me.Preview8)
        Me.GroupBox1.Controls.Add(Me.Preview4)
        Me.GroupBox1.Controls.Add(Me.Preview6)
        Me.GroupBox1.Controls.Add(Me.Preview9)
        Me.GroupBox1.Controls.Add(Me.Preview7)
        Me.GroupBox1.Controls.Add(Me.Preview2)
        Me.GroupBox1.Controls.Add(Me.Preview3)
        Me.GroupBox1.Controls.Add(Me.Preview5)
        Me.GroupBox1.Controls.Add(Me.Preview1)
        Me.GroupBox1.Location = New System.Drawing.Point(273, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(181, 223)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "预览"
        '
        'Preview10
        '
        Me.Preview10.BackColor = System.Drawing.Color.White
        Me.Preview10.Location = New System.Drawing.Point(6, 22)
        Me.Preview10.Name = "Preview10"
        Me.Preview10.Size = New System.Drawing.Size(169, 19)
        Me.Preview10.TabIndex = 0
        Me.Preview10.Text = "文本         文本"
        Me.Preview10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview8
        '
        Me.Preview8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Preview8.Location = New System.Drawing.Point(6, 41)
        Me.Preview8.Name = "Preview8"
        Me.Preview8.Size = New System.Drawing.Size(169, 19)
        Me.Preview8.TabIndex = 0
        Me.Preview8.Text = "文本         文本"
        Me.Preview8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview4
        '
        Me.Preview4.BackColor = System.Drawing.Color.White
        Me.Preview4.Location = New System.Drawing.Point(6, 60)
        Me.Preview4.Name = "Preview4"
        Me.Preview4.Size = New System.Drawing.Size(169, 19)
        Me.Preview4.TabIndex = 0
        Me.Preview4.Text = "文本         文本"
        Me.Preview4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview6
        '
        Me.Preview6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Preview6.Location = New System.Drawing.Point(6, 79)
        Me.Preview6.Name = "Preview6"
        Me.Preview6.Size = New System.Drawing.Size(169, 19)
        Me.Preview6.TabIndex = 0
        Me.Preview6.Text = "文本         文本"
        Me.Preview6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview9
        '
        Me.Preview9.BackColor = System.Drawing.Color.White
        Me.Preview9.Location = New System.Drawing.Point(6, 99)
        Me.Preview9.Name = "Preview9"
        Me.Preview9.Size = New System.Drawing.Size(169, 19)
        Me.Preview9.TabIndex = 0
        Me.Preview9.Text = "文本         文本"
        Me.Preview9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview7
        '
        Me.Preview7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Preview7.Location = New System.Drawing.Point(6, 118)
        Me.Preview7.Name = "Preview7"
        Me.Preview7.Size = New System.Drawing.Size(169, 19)
        Me.Preview7.TabIndex = 0
        Me.Preview7.Text = "文本         文本"
        Me.Preview7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview2
        '
        Me.Preview2.BackColor = System.Drawing.Color.White
        Me.Preview2.Location = New System.Drawing.Point(6, 137)
        Me.Preview2.Name = "Preview2"
        Me.Preview2.Size = New System.Drawing.Size(169, 19)
        Me.Preview2.TabIndex = 0
        Me.Preview2.Text = "文本         文本"
        Me.Preview2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview3
        '
        Me.Preview3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Preview3.Location = New System.Drawing.Point(6, 156)
        Me.Preview3.Name = "Preview3"
        Me.Preview3.Size = New System.Drawing.Size(169, 19)
        Me.Preview3.TabIndex = 0
        Me.Preview3.Text = "文本         文本"
        Me.Preview3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview5
        '
        Me.Preview5.BackColor = System.Drawing.Color.White
        Me.Preview5.Location = New System.Drawing.Point(6, 175)
        Me.Preview5.Name = "Preview5"
        Me.Preview5.Size = New System.Drawing.Size(169, 19)
        Me.Preview5.TabIndex = 0
        Me.Preview5.Text = "文本         文本"
        Me.Preview5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Preview1
        '
        Me.Preview1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Preview1.Location = New System.Drawing.Point(6, 194)
        Me.Preview1.Name = "Preview1"
        Me.Preview1.Size = New System.Drawing.Size(169, 19)
        Me.Preview1.TabIndex = 0
        Me.Preview1.Text = "文本         文本"
        Me.Preview1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NormalColor_Rab)
        Me.GroupBox2.Controls.Add(Me.ConditionalFormat_Rab)
        Me.GroupBox2.Controls.Add(Me.Color_Btn)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 52)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "标色方式"
        '
        'NormalColor_Rab
        '
        Me.NormalColor_Rab.AutoSize = True
        Me.NormalColor_Rab.Location = New System.Drawing.Point(94, 20)
        Me.NormalColor_Rab.Name = "NormalColor_Rab"
        Me.NormalColor_Rab.Size = New System.Drawing.Size(71, 16)
        Me.NormalColor_Rab.TabIndex = 0
        Me.NormalColor_Rab.TabStop = True
        Me.NormalColor_Rab.Text = "普通颜色"
        Me.NormalColor_Rab.UseVisualStyleBackColor = True
        '
        'ConditionalFormat_Rab
        '
        Me.ConditionalFormat_Rab.AutoSize = True
        Me.ConditionalFormat_Rab.Location = New System.Drawing.Point(12, 20)
        Me.ConditionalFormat_Rab.Name = "ConditionalFormat_Rab"
        Me.ConditionalFormat_Rab.Size = New System.Drawing.Size(71, 16)
        Me.ConditionalFormat_Rab.TabIndex = 0
        Me.ConditionalFormat_Rab.TabStop = True
        Me.ConditionalFormat_Rab.Text = "条件格式"
        Me.ConditionalFormat_Rab.UseVisualStyleBackColor = True
        '
        'Color_Btn
        '
        Me.Color_Btn.BackColor = System.Drawing.Color.White
        Me.Color_Btn.Location = New System.Drawing.Point(188, 14)
        Me.Color_Btn.Name = "Color_Btn"
        Me.Color_Btn.Size = New System.Drawing.Size(70, 29)
        Me.Color_Btn.TabIndex = 1
        Me.Color_Btn.Text = "选择颜色"
        Me.Color_Btn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "间隔"
        '
        'StepRow_Com
        '
        Me.StepRow_Com.FormattingEnabled = True
        Me.StepRow_Com.Location = New System.Drawing.Point(47, 68)
        Me.StepRow_Com.Name = "StepRow_Com"
        Me.StepRow_Com.Size = New System.Drawing.Size(98, 20)
        Me.StepRow_Com.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(151, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "行"
        '
        'DeleteColor_Chk
        '
        Me.DeleteColor_Chk.AutoSize = True
        Me.DeleteColor_Chk.Location = New System.Drawing.Point(14, 144)
        Me.DeleteColor_Chk.Name = "DeleteColor_Chk"
        Me.DeleteColor_Chk.Size = New System.Drawing.Size(168, 16)
        Me.DeleteColor_Chk.TabIndex = 4
        Me.DeleteColor_Chk.Text = "删除选区中已先存在背景色"
        Me.DeleteColor_Chk.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(125, 180)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 39)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "开始标色"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(206, 180)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(61, 39)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '隔行标色
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 231)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DeleteColor_Chk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.StepRow_Com)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "隔行标色"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "隔行标色"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NormalColor_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents ConditionalFormat_Rab As System.Windows.Forms.RadioButton
    Friend WithEvents StepRow_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Color_Btn As System.Windows.Forms.Button
    Friend WithEvents DeleteColor_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Preview2 As System.Windows.Forms.Label
    Friend WithEvents Preview1 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Preview10 As System.Windows.Forms.Label
    Friend WithEvents Preview8 As System.Windows.Forms.Label
    Friend WithEvents Preview4 As System.Windows.Forms.Label
    Friend WithEvents Preview6 As System.Windows.Forms.Label
    Friend WithEvents Preview9 As System.Windows.Forms.Label
    Friend WithEvents Preview7 As System.Windows.Forms.Label
    Friend WithEvents Preview3 As System.Windows.Forms.Label
    Friend WithEvents Preview5 As System.Windows.Forms.Label

End Class
