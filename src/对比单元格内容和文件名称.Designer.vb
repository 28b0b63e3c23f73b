<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 对比单元格内容和文件名称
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
        Me.FolderPath_Text = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Suffix_Com = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "文件夹路径"
        '
        'FolderPath_Text
        '
        Me.FolderPath_Text.Location = New System.Drawing.Point(85, 6)
        Me.FolderPath_Text.Name = "FolderPath_Text"
        Me.FolderPath_Text.Size = New System.Drawing.Size(340, 21)
        Me.FolderPath_Text.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "后缀名（可手动输入）"
        '
        'Suffix_Com
        '
        Me.Suffix_Com.FormattingEnabled = True
        Me.Suffix_Com.Location = New System.Drawing.Point(134, 34)
        Me.Suffix_Com.Name = "Suffix_Com"
        Me.Suffix_Com.Size = New System.Drawing.Size(103, 20)
        Me.Suffix_Com.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(295, 34)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(78, 51)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始对比"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(379, 34)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 51)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(276, 30)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "对比选定单元格内容与文件夹中文件名称，列出相同及不同项"
        '
        '对比单元格内容和文件名称
        '
        Me.ClientSize = New System.Drawing.Size(437, 100)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Suffix_Com)
        Me.Controls.Add(Me.FolderPath_Text)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "对比单元格内容和文件名称"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "对比单元格内容和文件名称"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderPath_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Suffix_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
