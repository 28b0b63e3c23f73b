<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 列出缺失的数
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StartN_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EndN_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GetRange_Btn = New System.Windows.Forms.Button()
        Me.Range_Text = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StepN_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextFormat_Text = New System.Windows.Forms.TextBox()
        Me.ts = New System.Windows.Forms.Label()
        CType(Me.StartN_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndN_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StepN_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(333, 140)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 57)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "起始数字"
        '
        'StartN_Nud
        '
        Me.StartN_Nud.Location = New System.Drawing.Point(71, 41)
        Me.StartN_Nud.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.StartN_Nud.Name = "StartN_Nud"
        Me.StartN_Nud.Size = New System.Drawing.Size(90, 21)
        Me.StartN_Nud.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(167, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "结束数字"
        '
        'EndN_Nud
        '
        Me.EndN_Nud.Location = New System.Drawing.Point(226, 41)
        Me.EndN_Nud.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.EndN_Nud.Name = "EndN_Nud"
        Me.EndN_Nud.Size = New System.Drawing.Size(103, 21)
        Me.EndN_Nud.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "检查范围"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(335, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 60)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "开始检查"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GetRange_Btn
        '
        Me.GetRange_Btn.Location = New System.Drawing.Point(304, 8)
        Me.GetRange_Btn.Name = "GetRange_Btn"
        Me.GetRange_Btn.Size = New System.Drawing.Size(25, 21)
        Me.GetRange_Btn.TabIndex = 24
        Me.GetRange_Btn.Text = "..."
        Me.GetRange_Btn.UseVisualStyleBackColor = True
        '
        'Range_Text
        '
        Me.Range_Text.Location = New System.Drawing.Point(71, 9)
        Me.Range_Text.Name = "Range_Text"
        Me.Range_Text.Size = New System.Drawing.Size(227, 21)
        Me.Range_Text.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "步长"
        '
        'StepN_Nud
        '
        Me.StepN_Nud.Location = New System.Drawing.Point(72, 68)
        Me.StepN_Nud.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.StepN_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StepN_Nud.Name = "StepN_Nud"
        Me.StepN_Nud.Size = New System.Drawing.Size(89, 21)
        Me.StepN_Nud.TabIndex = 20
        Me.StepN_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "文本格式"
        '
        'TextFormat_Text
        '
        Me.TextFormat_Text.Location = New System.Drawing.Point(71, 103)
        Me.TextFormat_Text.Name = "TextFormat_Text"
        Me.TextFormat_Text.Size = New System.Drawing.Size(258, 21)
        Me.TextFormat_Text.TabIndex = 25
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ts.ForeColor = System.Drawing.Color.Gray
        Me.ts.Location = New System.Drawing.Point(21, 138)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(260, 51)
        Me.ts.TabIndex = 26
        Me.ts.Text = "如需检查的数字中有文本，请在文本格式处设置" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "如：数字为""A001""  文本格式就设置 为""A000""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "其中0代表数字，有几位数字就输入几位0"
        '
        '列出缺失的数
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 198)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.TextFormat_Text)
        Me.Controls.Add(Me.GetRange_Btn)
        Me.Controls.Add(Me.Range_Text)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StepN_Nud)
        Me.Controls.Add(Me.EndN_Nud)
        Me.Controls.Add(Me.StartN_Nud)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "列出缺失的数"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "列出缺失的数"
        Me.TopMost = True
        CType(Me.StartN_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndN_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StepN_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StartN_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EndN_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GetRange_Btn As System.Windows.Forms.Button
    Friend WithEvents Range_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StepN_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextFormat_Text As System.Windows.Forms.TextBox
    Friend WithEvents ts As System.Windows.Forms.Label
End Class
