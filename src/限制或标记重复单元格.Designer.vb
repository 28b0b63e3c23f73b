<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 限制或标记重复单元格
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
        Me.GetRange_Btn = New System.Windows.Forms.Button()
        Me.Range_Text = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NotDif_Rad = New System.Windows.Forms.RadioButton()
        Me.MarkColor_Rad = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GetRange_Btn)
        Me.GroupBox1.Controls.Add(Me.Range_Text)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(206, 52)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "区域"
        '
        'GetRange_Btn
        '
        Me.GetRange_Btn.Location = New System.Drawing.Point(164, 20)
        Me.GetRange_Btn.Name = "GetRange_Btn"
        Me.GetRange_Btn.Size = New System.Drawing.Size(25, 21)
        Me.GetRange_Btn.TabIndex = 1
        Me.GetRange_Btn.Text = "..."
        Me.GetRange_Btn.UseVisualStyleBackColor = True
        '
        'Range_Text
        '
        Me.Range_Text.Location = New System.Drawing.Point(5, 20)
        Me.Range_Text.Name = "Range_Text"
        Me.Range_Text.Size = New System.Drawing.Size(153, 21)
        Me.Range_Text.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NotDif_Rad)
        Me.GroupBox2.Controls.Add(Me.MarkColor_Rad)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 71)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(201, 75)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "操作"
        '
        'NotDif_Rad
        '
        Me.NotDif_Rad.AutoSize = True
        Me.NotDif_Rad.Location = New System.Drawing.Point(7, 43)
        Me.NotDif_Rad.Name = "NotDif_Rad"
        Me.NotDif_Rad.Size = New System.Drawing.Size(119, 16)
        Me.NotDif_Rad.TabIndex = 0
        Me.NotDif_Rad.TabStop = True
        Me.NotDif_Rad.Text = "不允许录入重复值"
        Me.NotDif_Rad.UseVisualStyleBackColor = True
        '
        'MarkColor_Rad
        '
        Me.MarkColor_Rad.AutoSize = True
        Me.MarkColor_Rad.Location = New System.Drawing.Point(7, 21)
        Me.MarkColor_Rad.Name = "MarkColor_Rad"
        Me.MarkColor_Rad.Size = New System.Drawing.Size(119, 16)
        Me.MarkColor_Rad.TabIndex = 0
        Me.MarkColor_Rad.TabStop = True
        Me.MarkColor_Rad.Text = "重复值自动标颜色"
        Me.MarkColor_Rad.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Ps：开始执行后选定范围中自动监控"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(234, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 51)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始执行"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(234, 70)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 48)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "清空所选范围监控"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(234, 124)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 38)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '限制或标记重复单元格
        '
        Me.ClientSize = New System.Drawing.Size(342, 174)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "限制或标记重复单元格"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "限制或标记重复单元格"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GetRange_Btn As System.Windows.Forms.Button
    Friend WithEvents Range_Text As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NotDif_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents MarkColor_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
