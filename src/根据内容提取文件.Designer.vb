<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 根据内容提取文件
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
        Me.Path_Text = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Copy_Rad = New System.Windows.Forms.RadioButton()
        Me.Cut_Rad = New System.Windows.Forms.RadioButton()
        Me.KeepFolder_Chk = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Type_Com = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Column_Com = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(329, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "请输入文件夹路径：（可粘贴网络路径，双击可浏览文件夹）"
        '
        'Path_Text
        '
        Me.Path_Text.Location = New System.Drawing.Point(7, 27)
        Me.Path_Text.Name = "Path_Text"
        Me.Path_Text.Size = New System.Drawing.Size(415, 21)
        Me.Path_Text.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(431, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 46)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始提取"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Copy_Rad
        '
        Me.Copy_Rad.AutoSize = True
        Me.Copy_Rad.Location = New System.Drawing.Point(12, 84)
        Me.Copy_Rad.Name = "Copy_Rad"
        Me.Copy_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Copy_Rad.TabIndex = 3
        Me.Copy_Rad.TabStop = True
        Me.Copy_Rad.Text = "复制"
        Me.Copy_Rad.UseVisualStyleBackColor = True
        '
        'Cut_Rad
        '
        Me.Cut_Rad.AutoSize = True
        Me.Cut_Rad.Location = New System.Drawing.Point(76, 84)
        Me.Cut_Rad.Name = "Cut_Rad"
        Me.Cut_Rad.Size = New System.Drawing.Size(47, 16)
        Me.Cut_Rad.TabIndex = 3
        Me.Cut_Rad.TabStop = True
        Me.Cut_Rad.Text = "剪切"
        Me.Cut_Rad.UseVisualStyleBackColor = True
        '
        'KeepFolder_Chk
        '
        Me.KeepFolder_Chk.AutoSize = True
        Me.KeepFolder_Chk.Location = New System.Drawing.Point(138, 85)
        Me.KeepFolder_Chk.Name = "KeepFolder_Chk"
        Me.KeepFolder_Chk.Size = New System.Drawing.Size(120, 16)
        Me.KeepFolder_Chk.TabIndex = 4
        Me.KeepFolder_Chk.Text = "保留原文件夹结构"
        Me.KeepFolder_Chk.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(272, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "文件类型"
        '
        'Type_Com
        '
        Me.Type_Com.FormattingEnabled = True
        Me.Type_Com.Location = New System.Drawing.Point(331, 53)
        Me.Type_Com.Name = "Type_Com"
        Me.Type_Com.Size = New System.Drawing.Size(89, 20)
        Me.Type_Com.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(431, 72)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 29)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "数据所在列"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-239, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "文件类型"
        '
        'Column_Com
        '
        Me.Column_Com.FormattingEnabled = True
        Me.Column_Com.Location = New System.Drawing.Point(76, 54)
        Me.Column_Com.Name = "Column_Com"
        Me.Column_Com.Size = New System.Drawing.Size(190, 20)
        Me.Column_Com.TabIndex = 6
        '
        '根据内容提取文件
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 108)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Column_Com)
        Me.Controls.Add(Me.Type_Com)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KeepFolder_Chk)
        Me.Controls.Add(Me.Cut_Rad)
        Me.Controls.Add(Me.Copy_Rad)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Path_Text)
        Me.Controls.Add(Me.Label1)
        Me.Name = "根据内容提取文件"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "根据内容提取文件"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Path_Text As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Copy_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Cut_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents KeepFolder_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Type_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Column_Com As System.Windows.Forms.ComboBox
End Class
