<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 插入间隔空行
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.insertRow_Nud = New System.Windows.Forms.NumericUpDown()
        Me.StepRow_Nud = New System.Windows.Forms.NumericUpDown()
        Me.EndRow_Com = New System.Windows.Forms.ComboBox()
        Me.StartRow_Com = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.InsertRow1_Nud = New System.Windows.Forms.NumericUpDown()
        Me.IgnoreCase_Chk = New System.Windows.Forms.CheckBox()
        Me.Column_Com = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.insertRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StepRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.InsertRow1_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(365, 142)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.insertRow_Nud)
        Me.TabPage1.Controls.Add(Me.StepRow_Nud)
        Me.TabPage1.Controls.Add(Me.EndRow_Com)
        Me.TabPage1.Controls.Add(Me.StartRow_Com)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(357, 116)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "按行数插入"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'insertRow_Nud
        '
        Me.insertRow_Nud.Location = New System.Drawing.Point(169, 70)
        Me.insertRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.insertRow_Nud.Name = "insertRow_Nud"
        Me.insertRow_Nud.Size = New System.Drawing.Size(68, 21)
        Me.insertRow_Nud.TabIndex = 2
        Me.insertRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'StepRow_Nud
        '
        Me.StepRow_Nud.Location = New System.Drawing.Point(42, 70)
        Me.StepRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StepRow_Nud.Name = "StepRow_Nud"
        Me.StepRow_Nud.Size = New System.Drawing.Size(68, 21)
        Me.StepRow_Nud.TabIndex = 2
        Me.StepRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EndRow_Com
        '
        Me.EndRow_Com.FormattingEnabled = True
        Me.EndRow_Com.Location = New System.Drawing.Point(55, 38)
        Me.EndRow_Com.Name = "EndRow_Com"
        Me.EndRow_Com.Size = New System.Drawing.Size(182, 20)
        Me.EndRow_Com.TabIndex = 1
        '
        'StartRow_Com
        '
        Me.StartRow_Com.FormattingEnabled = True
        Me.StartRow_Com.Location = New System.Drawing.Point(55, 8)
        Me.StartRow_Com.Name = "StartRow_Com"
        Me.StartRow_Com.Size = New System.Drawing.Size(182, 20)
        Me.StartRow_Com.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(243, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "行"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "行 插入"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "每隔"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "结束行"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "起始行"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.InsertRow1_Nud)
        Me.TabPage2.Controls.Add(Me.IgnoreCase_Chk)
        Me.TabPage2.Controls.Add(Me.Column_Com)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(357, 116)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "按内容插入"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'InsertRow1_Nud
        '
        Me.InsertRow1_Nud.Location = New System.Drawing.Point(103, 43)
        Me.InsertRow1_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.InsertRow1_Nud.Name = "InsertRow1_Nud"
        Me.InsertRow1_Nud.Size = New System.Drawing.Size(151, 21)
        Me.InsertRow1_Nud.TabIndex = 3
        Me.InsertRow1_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'IgnoreCase_Chk
        '
        Me.IgnoreCase_Chk.AutoSize = True
        Me.IgnoreCase_Chk.Location = New System.Drawing.Point(8, 81)
        Me.IgnoreCase_Chk.Name = "IgnoreCase_Chk"
        Me.IgnoreCase_Chk.Size = New System.Drawing.Size(84, 16)
        Me.IgnoreCase_Chk.TabIndex = 2
        Me.IgnoreCase_Chk.Text = "区分大小写"
        Me.IgnoreCase_Chk.UseVisualStyleBackColor = True
        '
        'Column_Com
        '
        Me.Column_Com.FormattingEnabled = True
        Me.Column_Com.Location = New System.Drawing.Point(103, 15)
        Me.Column_Com.Name = "Column_Com"
        Me.Column_Com.Size = New System.Drawing.Size(151, 20)
        Me.Column_Com.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(260, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "行空行"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(260, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "列判断"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 27)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "遇到单元格内容不同就插入"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(50, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "根据"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(211, 144)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 34)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "开始插入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(313, 144)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(53, 35)
        Me.Button5.TabIndex = 15
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        '插入间隔空行
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 181)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "插入间隔空行"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "插入间隔空行"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.insertRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StepRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.InsertRow1_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents insertRow_Nud As NumericUpDown
    Friend WithEvents StepRow_Nud As NumericUpDown
    Friend WithEvents EndRow_Com As ComboBox
    Friend WithEvents StartRow_Com As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents IgnoreCase_Chk As CheckBox
    Friend WithEvents Column_Com As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents InsertRow1_Nud As NumericUpDown
End Class
