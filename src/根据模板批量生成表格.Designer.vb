<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 根据模板批量生成表格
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EndR_Nud = New System.Windows.Forms.NumericUpDown()
        Me.StartR_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SheetList_Com = New System.Windows.Forms.ComboBox()
        Me.BookList_Com = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Column_Com = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.EndR_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(9, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(251, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "模版与数据表头对应关系<双击设置 右键重置>"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(11, 143)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(334, 277)
        Me.L1.TabIndex = 1
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(402, 341)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(107, 79)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "开始生成"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(402, 445)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(107, 44)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EndR_Nud)
        Me.GroupBox1.Controls.Add(Me.StartR_Nud)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(169, 95)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "数据处理范围<不含表头>"
        '
        'EndR_Nud
        '
        Me.EndR_Nud.Location = New System.Drawing.Point(59, 60)
        Me.EndR_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EndR_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndR_Nud.Name = "EndR_Nud"
        Me.EndR_Nud.Size = New System.Drawing.Size(65, 21)
        Me.EndR_Nud.TabIndex = 1
        Me.EndR_Nud.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'StartR_Nud
        '
        Me.StartR_Nud.Location = New System.Drawing.Point(59, 30)
        Me.StartR_Nud.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.StartR_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartR_Nud.Name = "StartR_Nud"
        Me.StartR_Nud.Size = New System.Drawing.Size(65, 21)
        Me.StartR_Nud.TabIndex = 1
        Me.StartR_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "结束行"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "起始行"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SheetList_Com)
        Me.GroupBox2.Controls.Add(Me.BookList_Com)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(186, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(323, 95)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "模版所在表格"
        '
        'SheetList_Com
        '
        Me.SheetList_Com.FormattingEnabled = True
        Me.SheetList_Com.Location = New System.Drawing.Point(64, 59)
        Me.SheetList_Com.Name = "SheetList_Com"
        Me.SheetList_Com.Size = New System.Drawing.Size(248, 20)
        Me.SheetList_Com.TabIndex = 1
        '
        'BookList_Com
        '
        Me.BookList_Com.FormattingEnabled = True
        Me.BookList_Com.Location = New System.Drawing.Point(64, 28)
        Me.BookList_Com.Name = "BookList_Com"
        Me.BookList_Com.Size = New System.Drawing.Size(248, 20)
        Me.BookList_Com.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "工作表"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "工作薄"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(351, 143)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 34)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "全部重置"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 445)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(209, 12)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "生成后表格命名<重名后流水号自动+1>"
        '
        'Column_Com
        '
        Me.Column_Com.FormattingEnabled = True
        Me.Column_Com.Location = New System.Drawing.Point(11, 469)
        Me.Column_Com.Name = "Column_Com"
        Me.Column_Com.Size = New System.Drawing.Size(334, 20)
        Me.Column_Com.TabIndex = 1
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(351, 183)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(95, 36)
        Me.Button4.TabIndex = 23
        Me.Button4.Text = "读取模板设置"
        Me.ToolTip1.SetToolTip(Me.Button4, "点击此按钮可以读取模板中已设置好的对应位置。不用手动一个个双击来指定位置")
        Me.Button4.UseVisualStyleBackColor = True
        '
        '根据模板批量生成表格
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 501)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Column_Com)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "根据模板批量生成表格"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "根据模板批量生成表格"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.EndR_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EndR_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents StartR_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SheetList_Com As System.Windows.Forms.ComboBox
    Friend WithEvents BookList_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Column_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
