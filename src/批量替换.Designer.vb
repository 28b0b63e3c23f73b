<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量替换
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
        Me.ReplaceList_Text = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.IgnoreCase_Chk = New System.Windows.Forms.CheckBox()
        Me.ExactMatch_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ActiveSheet_Rad = New System.Windows.Forms.RadioButton()
        Me.Select_Rad = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(370, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "替换列表（一行一个，可直接复制两列单元格内容到列表框中）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "替换前和替换后的内容用""|""或Tab键隔开"
        '
        'ReplaceList_Text
        '
        Me.ReplaceList_Text.Location = New System.Drawing.Point(6, 41)
        Me.ReplaceList_Text.Multiline = True
        Me.ReplaceList_Text.Name = "ReplaceList_Text"
        Me.ReplaceList_Text.Size = New System.Drawing.Size(386, 251)
        Me.ReplaceList_Text.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.IgnoreCase_Chk)
        Me.GroupBox1.Controls.Add(Me.ExactMatch_Chk)
        Me.GroupBox1.Location = New System.Drawing.Point(203, 298)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(189, 46)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "替换方式"
        '
        'IgnoreCase_Chk
        '
        Me.IgnoreCase_Chk.AutoSize = True
        Me.IgnoreCase_Chk.Location = New System.Drawing.Point(99, 20)
        Me.IgnoreCase_Chk.Name = "IgnoreCase_Chk"
        Me.IgnoreCase_Chk.Size = New System.Drawing.Size(84, 16)
        Me.IgnoreCase_Chk.TabIndex = 0
        Me.IgnoreCase_Chk.Text = "区分大小写"
        Me.IgnoreCase_Chk.UseVisualStyleBackColor = True
        '
        'ExactMatch_Chk
        '
        Me.ExactMatch_Chk.AutoSize = True
        Me.ExactMatch_Chk.Location = New System.Drawing.Point(6, 20)
        Me.ExactMatch_Chk.Name = "ExactMatch_Chk"
        Me.ExactMatch_Chk.Size = New System.Drawing.Size(72, 16)
        Me.ExactMatch_Chk.TabIndex = 0
        Me.ExactMatch_Chk.Text = "完全匹配"
        Me.ExactMatch_Chk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ActiveSheet_Rad)
        Me.GroupBox2.Controls.Add(Me.Select_Rad)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 298)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(173, 46)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "替换范围"
        '
        'ActiveSheet_Rad
        '
        Me.ActiveSheet_Rad.AutoSize = True
        Me.ActiveSheet_Rad.Location = New System.Drawing.Point(83, 20)
        Me.ActiveSheet_Rad.Name = "ActiveSheet_Rad"
        Me.ActiveSheet_Rad.Size = New System.Drawing.Size(83, 16)
        Me.ActiveSheet_Rad.TabIndex = 0
        Me.ActiveSheet_Rad.TabStop = True
        Me.ActiveSheet_Rad.Text = "当前工作表"
        Me.ActiveSheet_Rad.UseVisualStyleBackColor = True
        '
        'Select_Rad
        '
        Me.Select_Rad.AutoSize = True
        Me.Select_Rad.Location = New System.Drawing.Point(6, 20)
        Me.Select_Rad.Name = "Select_Rad"
        Me.Select_Rad.Size = New System.Drawing.Size(71, 16)
        Me.Select_Rad.TabIndex = 0
        Me.Select_Rad.TabStop = True
        Me.Select_Rad.Text = "选定范围"
        Me.Select_Rad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(225, 350)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 32)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始替换"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(341, 350)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(51, 32)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        '批量替换
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 387)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ReplaceList_Text)
        Me.Controls.Add(Me.Label1)
        Me.Name = "批量替换"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量替换"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ReplaceList_Text As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents IgnoreCase_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents ExactMatch_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ActiveSheet_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Select_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
