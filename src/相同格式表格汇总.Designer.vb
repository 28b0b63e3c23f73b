<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 相同格式表格汇总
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mPath_Text = New System.Windows.Forms.TextBox()
        Me.IsSub_Com = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Dress_Text = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ts = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "表格路径"
        '
        'mPath_Text
        '
        Me.mPath_Text.Location = New System.Drawing.Point(72, 10)
        Me.mPath_Text.Name = "mPath_Text"
        Me.mPath_Text.Size = New System.Drawing.Size(355, 21)
        Me.mPath_Text.TabIndex = 1
        '
        'IsSub_Com
        '
        Me.IsSub_Com.AutoSize = True
        Me.IsSub_Com.Location = New System.Drawing.Point(433, 13)
        Me.IsSub_Com.Name = "IsSub_Com"
        Me.IsSub_Com.Size = New System.Drawing.Size(72, 16)
        Me.IsSub_Com.TabIndex = 2
        Me.IsSub_Com.Text = "含子目录"
        Me.IsSub_Com.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Dress_Text)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 46)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(508, 132)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "需汇总的单元格地址，用逗号隔开 如A1,A3,B5。连续区域可以用冒号分开 如A1:A10"
        '
        'Dress_Text
        '
        Me.Dress_Text.Location = New System.Drawing.Point(7, 21)
        Me.Dress_Text.Multiline = True
        Me.Dress_Text.Name = "Dress_Text"
        Me.Dress_Text.Size = New System.Drawing.Size(495, 105)
        Me.Dress_Text.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(433, 184)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(72, 54)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "开始汇总"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(9, 185)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 5
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(433, 244)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 41)
        Me.Button5.TabIndex = 17
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        '相同格式表格汇总
        '
        Me.ClientSize = New System.Drawing.Size(516, 291)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.IsSub_Com)
        Me.Controls.Add(Me.mPath_Text)
        Me.Controls.Add(Me.Label3)
        Me.Name = "相同格式表格汇总"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "相同格式表格汇总"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mPath_Text As System.Windows.Forms.TextBox
    Friend WithEvents IsSub_Com As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Dress_Text As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
