<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 计算多表格相同单元格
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
        Me.L1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GetRange_Btn = New System.Windows.Forms.Button()
        Me.Range_Text = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Merge_Rad = New System.Windows.Forms.RadioButton()
        Me.Max_Rad = New System.Windows.Forms.RadioButton()
        Me.Min_Rad = New System.Windows.Forms.RadioButton()
        Me.Average_Rad = New System.Windows.Forms.RadioButton()
        Me.CountA_Rad = New System.Windows.Forms.RadioButton()
        Me.Sum_Rad = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(257, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "当前工作薄中所有表格（打勾表示要参与计算）"
        '
        'L1
        '
        Me.L1.FormattingEnabled = True
        Me.L1.Location = New System.Drawing.Point(13, 29)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(204, 228)
        Me.L1.TabIndex = 1
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(15, 264)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "全选"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GetRange_Btn)
        Me.GroupBox1.Controls.Add(Me.Range_Text)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(223, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(213, 46)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "计算区域"
        '
        'GetRange_Btn
        '
        Me.GetRange_Btn.Location = New System.Drawing.Point(182, 15)
        Me.GetRange_Btn.Name = "GetRange_Btn"
        Me.GetRange_Btn.Size = New System.Drawing.Size(25, 21)
        Me.GetRange_Btn.TabIndex = 2
        Me.GetRange_Btn.Text = "..."
        Me.GetRange_Btn.UseVisualStyleBackColor = True
        '
        'Range_Text
        '
        Me.Range_Text.Location = New System.Drawing.Point(78, 16)
        Me.Range_Text.Name = "Range_Text"
        Me.Range_Text.Size = New System.Drawing.Size(103, 21)
        Me.Range_Text.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "所选表中的"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Merge_Rad)
        Me.GroupBox2.Controls.Add(Me.Max_Rad)
        Me.GroupBox2.Controls.Add(Me.Min_Rad)
        Me.GroupBox2.Controls.Add(Me.Average_Rad)
        Me.GroupBox2.Controls.Add(Me.CountA_Rad)
        Me.GroupBox2.Controls.Add(Me.Sum_Rad)
        Me.GroupBox2.Location = New System.Drawing.Point(224, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 94)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "计算方式"
        '
        'Merge_Rad
        '
        Me.Merge_Rad.AutoSize = True
        Me.Merge_Rad.Location = New System.Drawing.Point(147, 55)
        Me.Merge_Rad.Name = "Merge_Rad"
        Me.Merge_Rad.Size = New System.Drawing.Size(71, 16)
        Me.Merge_Rad.TabIndex = 0
        Me.Merge_Rad.TabStop = True
        Me.Merge_Rad.Text = "内容合并"
        Me.Merge_Rad.UseVisualStyleBackColor = True
        '
        'Max_Rad
        '
        Me.Max_Rad.AutoSize = True
        Me.Max_Rad.Location = New System.Drawing.Point(77, 55)
        Me.Max_Rad.Name = "Max_Rad"
        Me.Max_Rad.Size = New System.Drawing.Size(59, 16)
        Me.Max_Rad.TabIndex = 0
        Me.Max_Rad.TabStop = True
        Me.Max_Rad.Text = "最大值"
        Me.Max_Rad.UseVisualStyleBackColor = True
        '
        'Min_Rad
        '
        Me.Min_Rad.AutoSize = True
        Me.Min_Rad.Location = New System.Drawing.Point(6, 55)
        Me.Min_Rad.Name = "Min_Rad"
        Me.Min_Rad.Size = New System.Drawing.Size(59, 16)
        Me.Min_Rad.TabIndex = 0
        Me.Min_Rad.TabStop = True
        Me.Min_Rad.Text = "最小值"
        Me.Min_Rad.UseVisualStyleBackColor = True
        '
        'Average_Rad
        '
        Me.Average_Rad.AutoSize = True
        Me.Average_Rad.Location = New System.Drawing.Point(147, 21)
        Me.Average_Rad.Name = "Average_Rad"
        Me.Average_Rad.Size = New System.Drawing.Size(59, 16)
        Me.Average_Rad.TabIndex = 0
        Me.Average_Rad.TabStop = True
        Me.Average_Rad.Text = "平均值"
        Me.Average_Rad.UseVisualStyleBackColor = True
        '
        'CountA_Rad
        '
        Me.CountA_Rad.AutoSize = True
        Me.CountA_Rad.Location = New System.Drawing.Point(77, 21)
        Me.CountA_Rad.Name = "CountA_Rad"
        Me.CountA_Rad.Size = New System.Drawing.Size(47, 16)
        Me.CountA_Rad.TabIndex = 0
        Me.CountA_Rad.TabStop = True
        Me.CountA_Rad.Text = "计数"
        Me.CountA_Rad.UseVisualStyleBackColor = True
        '
        'Sum_Rad
        '
        Me.Sum_Rad.AutoSize = True
        Me.Sum_Rad.Location = New System.Drawing.Point(8, 21)
        Me.Sum_Rad.Name = "Sum_Rad"
        Me.Sum_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Sum_Rad.TabIndex = 0
        Me.Sum_Rad.TabStop = True
        Me.Sum_Rad.Text = "求和"
        Me.Sum_Rad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(225, 208)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 49)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "开始计算"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(371, 208)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 49)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        '计算多表格相同单元格
        '
        Me.ClientSize = New System.Drawing.Size(452, 290)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "计算多表格相同单元格"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "计算多表格相同单元格"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Range_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GetRange_Btn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Merge_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Max_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Min_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Average_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents CountA_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Sum_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
