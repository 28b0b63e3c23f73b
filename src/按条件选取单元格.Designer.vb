<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 按条件选取单元格
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextSelect_Btn = New System.Windows.Forms.Button()
        Me.Text_Text = New System.Windows.Forms.TextBox()
        Me.TextCondition_Com = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NumSelect_Btn = New System.Windows.Forms.Button()
        Me.Num_Text = New System.Windows.Forms.TextBox()
        Me.NumCondition_Com = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.InteriorColor_Com = New System.Windows.Forms.ComboBox()
        Me.FontColor_Com = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.All_Rb = New System.Windows.Forms.RadioButton()
        Me.Select_Rb = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextSelect_Btn)
        Me.GroupBox1.Controls.Add(Me.Text_Text)
        Me.GroupBox1.Controls.Add(Me.TextCondition_Com)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 59)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "文本内容"
        '
        'TextSelect_Btn
        '
        Me.TextSelect_Btn.Location = New System.Drawing.Point(343, 24)
        Me.TextSelect_Btn.Name = "TextSelect_Btn"
        Me.TextSelect_Btn.Size = New System.Drawing.Size(67, 23)
        Me.TextSelect_Btn.TabIndex = 3
        Me.TextSelect_Btn.Text = "选取"
        Me.TextSelect_Btn.UseVisualStyleBackColor = True
        '
        'Text_Text
        '
        Me.Text_Text.Location = New System.Drawing.Point(207, 24)
        Me.Text_Text.Name = "Text_Text"
        Me.Text_Text.Size = New System.Drawing.Size(129, 21)
        Me.Text_Text.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Text_Text, "双击获取当前单元格的内容")
        '
        'TextCondition_Com
        '
        Me.TextCondition_Com.FormattingEnabled = True
        Me.TextCondition_Com.Location = New System.Drawing.Point(65, 24)
        Me.TextCondition_Com.Name = "TextCondition_Com"
        Me.TextCondition_Com.Size = New System.Drawing.Size(121, 20)
        Me.TextCondition_Com.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "文本内容"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NumSelect_Btn)
        Me.GroupBox2.Controls.Add(Me.Num_Text)
        Me.GroupBox2.Controls.Add(Me.NumCondition_Com)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 59)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "数值范围"
        '
        'NumSelect_Btn
        '
        Me.NumSelect_Btn.Location = New System.Drawing.Point(343, 24)
        Me.NumSelect_Btn.Name = "NumSelect_Btn"
        Me.NumSelect_Btn.Size = New System.Drawing.Size(67, 23)
        Me.NumSelect_Btn.TabIndex = 3
        Me.NumSelect_Btn.Text = "选取"
        Me.NumSelect_Btn.UseVisualStyleBackColor = True
        '
        'Num_Text
        '
        Me.Num_Text.Location = New System.Drawing.Point(207, 24)
        Me.Num_Text.Name = "Num_Text"
        Me.Num_Text.Size = New System.Drawing.Size(129, 21)
        Me.Num_Text.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Num_Text, "双击获取当前单元格的内容")
        '
        'NumCondition_Com
        '
        Me.NumCondition_Com.FormattingEnabled = True
        Me.NumCondition_Com.Location = New System.Drawing.Point(65, 24)
        Me.NumCondition_Com.Name = "NumCondition_Com"
        Me.NumCondition_Com.Size = New System.Drawing.Size(121, 20)
        Me.NumCondition_Com.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "数值"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.InteriorColor_Com)
        Me.GroupBox3.Controls.Add(Me.FontColor_Com)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 73)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "选取后执行下面操作"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "填充颜色"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "字体颜色"
        '
        'InteriorColor_Com
        '
        Me.InteriorColor_Com.FormattingEnabled = True
        Me.InteriorColor_Com.Location = New System.Drawing.Point(65, 47)
        Me.InteriorColor_Com.Name = "InteriorColor_Com"
        Me.InteriorColor_Com.Size = New System.Drawing.Size(121, 20)
        Me.InteriorColor_Com.TabIndex = 1
        '
        'FontColor_Com
        '
        Me.FontColor_Com.FormattingEnabled = True
        Me.FontColor_Com.Location = New System.Drawing.Point(65, 20)
        Me.FontColor_Com.Name = "FontColor_Com"
        Me.FontColor_Com.Size = New System.Drawing.Size(121, 20)
        Me.FontColor_Com.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.All_Rb)
        Me.GroupBox4.Controls.Add(Me.Select_Rb)
        Me.GroupBox4.Location = New System.Drawing.Point(215, 151)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(184, 73)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "范围"
        '
        'All_Rb
        '
        Me.All_Rb.AutoSize = True
        Me.All_Rb.Location = New System.Drawing.Point(95, 33)
        Me.All_Rb.Name = "All_Rb"
        Me.All_Rb.Size = New System.Drawing.Size(83, 16)
        Me.All_Rb.TabIndex = 0
        Me.All_Rb.TabStop = True
        Me.All_Rb.Text = "整个工作表"
        Me.All_Rb.UseVisualStyleBackColor = True
        '
        'Select_Rb
        '
        Me.Select_Rb.AutoSize = True
        Me.Select_Rb.Location = New System.Drawing.Point(18, 33)
        Me.Select_Rb.Name = "Select_Rb"
        Me.Select_Rb.Size = New System.Drawing.Size(71, 16)
        Me.Select_Rb.TabIndex = 0
        Me.Select_Rb.TabStop = True
        Me.Select_Rb.Text = "选定范围"
        Me.Select_Rb.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Gray
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(405, 158)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(29, 65)
        Me.Button8.TabIndex = 14
        Me.Button8.Text = "帮助"
        Me.Button8.UseVisualStyleBackColor = False
        '
        '按条件选取单元格
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 235)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "按条件选取单元格"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "按条件选取单元格"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextSelect_Btn As System.Windows.Forms.Button
    Friend WithEvents Text_Text As System.Windows.Forms.TextBox
    Friend WithEvents TextCondition_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NumSelect_Btn As System.Windows.Forms.Button
    Friend WithEvents Num_Text As System.Windows.Forms.TextBox
    Friend WithEvents NumCondition_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents InteriorColor_Com As System.Windows.Forms.ComboBox
    Friend WithEvents FontColor_Com As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents All_Rb As System.Windows.Forms.RadioButton
    Friend WithEvents Select_Rb As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button8 As System.Windows.Forms.Button
End Class
