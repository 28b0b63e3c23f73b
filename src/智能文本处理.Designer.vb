<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 智能文本处理
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RunType_Com = New System.Windows.Forms.ComboBox()
        Me.ts = New System.Windows.Forms.Label()
        Me.TextType_Com = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StringPos_Com = New System.Windows.Forms.ComboBox()
        Me.Blank_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "操作："
        '
        'RunType_Com
        '
        Me.RunType_Com.FormattingEnabled = True
        Me.RunType_Com.Location = New System.Drawing.Point(12, 33)
        Me.RunType_Com.Name = "RunType_Com"
        Me.RunType_Com.Size = New System.Drawing.Size(155, 20)
        Me.RunType_Com.TabIndex = 1
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(191, 9)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(41, 12)
        Me.ts.TabIndex = 0
        Me.ts.Text = "操作："
        '
        'TextType_Com
        '
        Me.TextType_Com.FormattingEnabled = True
        Me.TextType_Com.Location = New System.Drawing.Point(189, 33)
        Me.TextType_Com.Name = "TextType_Com"
        Me.TextType_Com.Size = New System.Drawing.Size(155, 20)
        Me.TextType_Com.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(191, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "字符位置："
        '
        'StringPos_Com
        '
        Me.StringPos_Com.FormattingEnabled = True
        Me.StringPos_Com.Location = New System.Drawing.Point(189, 82)
        Me.StringPos_Com.Name = "StringPos_Com"
        Me.StringPos_Com.Size = New System.Drawing.Size(155, 20)
        Me.StringPos_Com.TabIndex = 1
        '
        'Blank_Chk
        '
        Me.Blank_Chk.AutoSize = True
        Me.Blank_Chk.Location = New System.Drawing.Point(15, 82)
        Me.Blank_Chk.Name = "Blank_Chk"
        Me.Blank_Chk.Size = New System.Drawing.Size(72, 16)
        Me.Blank_Chk.TabIndex = 2
        Me.Blank_Chk.Text = "忽略空格"
        Me.Blank_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(351, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 40)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "应用"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(350, 76)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(84, 31)
        Me.Button5.TabIndex = 18
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        '智能文本处理
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 117)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Blank_Chk)
        Me.Controls.Add(Me.StringPos_Com)
        Me.Controls.Add(Me.TextType_Com)
        Me.Controls.Add(Me.RunType_Com)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.Label1)
        Me.Name = "智能文本处理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "智能文本处理"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RunType_Com As System.Windows.Forms.ComboBox
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents TextType_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StringPos_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Blank_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
