<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 选取间隔行或列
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
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.RowSelect_Btn = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.StartRow_Nud = New System.Windows.Forms.NumericUpDown
        Me.EndRow_Nud = New System.Windows.Forms.NumericUpDown
        Me.SpeedRow_Nud = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.StartColumn_Nud = New System.Windows.Forms.NumericUpDown
        Me.EndColumn_Nud = New System.Windows.Forms.NumericUpDown
        Me.SpeedColumn_Nud = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Rng_Chk = New System.Windows.Forms.CheckBox
        Me.RngDress_Text = New System.Windows.Forms.TextBox
        Me.Close_Chk = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.StartRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpeedRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.StartColumn_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndColumn_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpeedColumn_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(376, 184)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 35)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(191, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "行，间隔"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(311, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = " 行选取"
        '
        'RowSelect_Btn
        '
        Me.RowSelect_Btn.Location = New System.Drawing.Point(364, 27)
        Me.RowSelect_Btn.Name = "RowSelect_Btn"
        Me.RowSelect_Btn.Size = New System.Drawing.Size(64, 30)
        Me.RowSelect_Btn.TabIndex = 22
        Me.RowSelect_Btn.Text = "选取"
        Me.RowSelect_Btn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(10, 230)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 12)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "起始行或列双击可识别当前行或列"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.StartRow_Nud)
        Me.GroupBox1.Controls.Add(Me.EndRow_Nud)
        Me.GroupBox1.Controls.Add(Me.SpeedRow_Nud)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.RowSelect_Btn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 71)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选取行"
        '
        'StartRow_Nud
        '
        Me.StartRow_Nud.Location = New System.Drawing.Point(29, 34)
        Me.StartRow_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.StartRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartRow_Nud.Name = "StartRow_Nud"
        Me.StartRow_Nud.Size = New System.Drawing.Size(60, 21)
        Me.StartRow_Nud.TabIndex = 21
        Me.StartRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EndRow_Nud
        '
        Me.EndRow_Nud.Location = New System.Drawing.Point(132, 34)
        Me.EndRow_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EndRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndRow_Nud.Name = "EndRow_Nud"
        Me.EndRow_Nud.Size = New System.Drawing.Size(53, 21)
        Me.EndRow_Nud.TabIndex = 21
        Me.EndRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SpeedRow_Nud
        '
        Me.SpeedRow_Nud.Location = New System.Drawing.Point(250, 34)
        Me.SpeedRow_Nud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SpeedRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpeedRow_Nud.Name = "SpeedRow_Nud"
        Me.SpeedRow_Nud.Size = New System.Drawing.Size(60, 21)
        Me.SpeedRow_Nud.TabIndex = 21
        Me.SpeedRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "从"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(97, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "行到"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.StartColumn_Nud)
        Me.GroupBox2.Controls.Add(Me.EndColumn_Nud)
        Me.GroupBox2.Controls.Add(Me.SpeedColumn_Nud)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(442, 71)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选取列"
        '
        'StartColumn_Nud
        '
        Me.StartColumn_Nud.Location = New System.Drawing.Point(29, 27)
        Me.StartColumn_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.StartColumn_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartColumn_Nud.Name = "StartColumn_Nud"
        Me.StartColumn_Nud.Size = New System.Drawing.Size(60, 21)
        Me.StartColumn_Nud.TabIndex = 27
        Me.StartColumn_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EndColumn_Nud
        '
        Me.EndColumn_Nud.Location = New System.Drawing.Point(132, 27)
        Me.EndColumn_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EndColumn_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndColumn_Nud.Name = "EndColumn_Nud"
        Me.EndColumn_Nud.Size = New System.Drawing.Size(53, 21)
        Me.EndColumn_Nud.TabIndex = 28
        Me.EndColumn_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SpeedColumn_Nud
        '
        Me.SpeedColumn_Nud.Location = New System.Drawing.Point(250, 27)
        Me.SpeedColumn_Nud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SpeedColumn_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpeedColumn_Nud.Name = "SpeedColumn_Nud"
        Me.SpeedColumn_Nud.Size = New System.Drawing.Size(60, 21)
        Me.SpeedColumn_Nud.TabIndex = 29
        Me.SpeedColumn_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(311, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = " 列选取"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(191, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "列，间隔"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "从"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(97, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "列到"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(364, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 30)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "选取"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Rng_Chk
        '
        Me.Rng_Chk.AutoSize = True
        Me.Rng_Chk.Location = New System.Drawing.Point(14, 194)
        Me.Rng_Chk.Name = "Rng_Chk"
        Me.Rng_Chk.Size = New System.Drawing.Size(120, 16)
        Me.Rng_Chk.TabIndex = 30
        Me.Rng_Chk.Text = "在指定范围中选取"
        Me.Rng_Chk.UseVisualStyleBackColor = True
        '
        'RngDress_Text
        '
        Me.RngDress_Text.Location = New System.Drawing.Point(140, 192)
        Me.RngDress_Text.Name = "RngDress_Text"
        Me.RngDress_Text.Size = New System.Drawing.Size(182, 21)
        Me.RngDress_Text.TabIndex = 31
        '
        'Close_Chk
        '
        Me.Close_Chk.AutoSize = True
        Me.Close_Chk.Location = New System.Drawing.Point(370, 235)
        Me.Close_Chk.Name = "Close_Chk"
        Me.Close_Chk.Size = New System.Drawing.Size(84, 16)
        Me.Close_Chk.TabIndex = 32
        Me.Close_Chk.Text = "选取后关闭"
        Me.Close_Chk.UseVisualStyleBackColor = True
        '
        '选取间隔行或列
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 263)
        Me.Controls.Add(Me.Close_Chk)
        Me.Controls.Add(Me.RngDress_Text)
        Me.Controls.Add(Me.Rng_Chk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button5)
        Me.Name = "选取间隔行或列"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选取间隔行或列"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.StartRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpeedRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.StartColumn_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndColumn_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpeedColumn_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RowSelect_Btn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EndRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpeedRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents StartRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StartColumn_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents EndColumn_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpeedColumn_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Rng_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents RngDress_Text As System.Windows.Forms.TextBox
    Friend WithEvents Close_Chk As System.Windows.Forms.CheckBox
End Class
