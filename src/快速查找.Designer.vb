<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速查找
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
        Me.components = New System.ComponentModel.Container()
        Me.Find_Text = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Range_Com = New System.Windows.Forms.ComboBox()
        Me.Case_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ts = New System.Windows.Forms.Label()
        Me.Match_Com = New System.Windows.Forms.ComboBox()
        Me.Close_Btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Find_Text
        '
        Me.Find_Text.Location = New System.Drawing.Point(62, 6)
        Me.Find_Text.Name = "Find_Text"
        Me.Find_Text.Size = New System.Drawing.Size(300, 21)
        Me.Find_Text.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Find_Text, "双击可以清空，再双击获取当前单元格内容")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "关键字"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(5, 60)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(697, 376)
        Me.L1.TabIndex = 2
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "查找范围"
        '
        'Range_Com
        '
        Me.Range_Com.FormattingEnabled = True
        Me.Range_Com.Location = New System.Drawing.Point(62, 35)
        Me.Range_Com.Name = "Range_Com"
        Me.Range_Com.Size = New System.Drawing.Size(110, 20)
        Me.Range_Com.TabIndex = 3
        '
        'Case_Chk
        '
        Me.Case_Chk.AutoSize = True
        Me.Case_Chk.Location = New System.Drawing.Point(278, 37)
        Me.Case_Chk.Name = "Case_Chk"
        Me.Case_Chk.Size = New System.Drawing.Size(84, 16)
        Me.Case_Chk.TabIndex = 4
        Me.Case_Chk.Text = "区分大小写"
        Me.Case_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(368, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 27)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "导出结果"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(368, 1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 28)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.ForeColor = System.Drawing.Color.Blue
        Me.ts.Location = New System.Drawing.Point(459, 17)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 20
        '
        'Match_Com
        '
        Me.Match_Com.FormattingEnabled = True
        Me.Match_Com.Location = New System.Drawing.Point(178, 35)
        Me.Match_Com.Name = "Match_Com"
        Me.Match_Com.Size = New System.Drawing.Size(90, 20)
        Me.Match_Com.TabIndex = 3
        '
        'Close_Btn
        '
        Me.Close_Btn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Btn.Location = New System.Drawing.Point(668, 28)
        Me.Close_Btn.Name = "Close_Btn"
        Me.Close_Btn.Size = New System.Drawing.Size(34, 27)
        Me.Close_Btn.TabIndex = 21
        Me.Close_Btn.Text = "X"
        Me.Close_Btn.UseVisualStyleBackColor = True
        '
        '快速查找
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Btn
        Me.ClientSize = New System.Drawing.Size(708, 471)
        Me.Controls.Add(Me.Close_Btn)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Case_Chk)
        Me.Controls.Add(Me.Match_Com)
        Me.Controls.Add(Me.Range_Com)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Find_Text)
        Me.Name = "快速查找"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速查找 可以查看查找单元格整行内容"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Find_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Range_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Case_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents Match_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Close_Btn As System.Windows.Forms.Button
End Class
