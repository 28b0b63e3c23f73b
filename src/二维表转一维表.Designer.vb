<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 二维表转一维表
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
        Me.TitleRow_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Column_Nud = New System.Windows.Forms.NumericUpDown()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        CType(Me.TitleRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Column_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(290, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "标题所在行"
        '
        'TitleRow_Nud
        '
        Me.TitleRow_Nud.Location = New System.Drawing.Point(361, 12)
        Me.TitleRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TitleRow_Nud.Name = "TitleRow_Nud"
        Me.TitleRow_Nud.Size = New System.Drawing.Size(90, 21)
        Me.TitleRow_Nud.TabIndex = 1
        Me.TitleRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(301, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "竖标题列"
        '
        'Column_Nud
        '
        Me.Column_Nud.Location = New System.Drawing.Point(360, 41)
        Me.Column_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Column_Nud.Name = "Column_Nud"
        Me.Column_Nud.Size = New System.Drawing.Size(91, 21)
        Me.Column_Nud.TabIndex = 1
        Me.Column_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(12, 9)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(261, 243)
        Me.L1.TabIndex = 2
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(376, 152)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 57)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始转换"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Gray
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(376, 215)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 34)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "帮助"
        Me.Button6.UseVisualStyleBackColor = False
        '
        '二维表转一维表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 261)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Column_Nud)
        Me.Controls.Add(Me.TitleRow_Nud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "二维表转一维表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "二维表转一维表"
        Me.TopMost = True
        CType(Me.TitleRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Column_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TitleRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Column_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
