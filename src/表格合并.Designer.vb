<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 表格合并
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
        Me.L1 = New System.Windows.Forms.ListView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ShtCom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.L2 = New System.Windows.Forms.ListView()
        Me.SelectAll_CK = New System.Windows.Forms.CheckBox()
        Me.Reserved_Check = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mergeGroup1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EndCom = New System.Windows.Forms.ComboBox()
        Me.StartCom = New System.Windows.Forms.ComboBox()
        Me.mergeGroup2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Sort_Ck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BookRaButton = New System.Windows.Forms.RadioButton()
        Me.ShtRaButton = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.mergeGroup1.SuspendLayout()
        Me.mergeGroup2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.CheckBoxes = True
        Me.L1.Location = New System.Drawing.Point(2, 25)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(460, 439)
        Me.L1.TabIndex = 0
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(452, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "当前表格"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(460, 21)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(452, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "已打开的表格"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(452, 0)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "文件夹中的表格"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ShtCom
        '
        Me.ShtCom.FormattingEnabled = True
        Me.ShtCom.Location = New System.Drawing.Point(29, 20)
        Me.ShtCom.Name = "ShtCom"
        Me.ShtCom.Size = New System.Drawing.Size(63, 20)
        Me.ShtCom.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "第"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(98, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "个表格"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.L2)
        Me.GroupBox1.Controls.Add(Me.SelectAll_CK)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ShtCom)
        Me.GroupBox1.Location = New System.Drawing.Point(468, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(147, 277)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "快速选择"
        '
        'L2
        '
        Me.L2.CheckBoxes = True
        Me.L2.FullRowSelect = True
        Me.L2.Location = New System.Drawing.Point(6, 46)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(133, 197)
        Me.L2.TabIndex = 7
        Me.L2.UseCompatibleStateImageBehavior = False
        '
        'SelectAll_CK
        '
        Me.SelectAll_CK.AutoSize = True
        Me.SelectAll_CK.Location = New System.Drawing.Point(8, 249)
        Me.SelectAll_CK.Name = "SelectAll_CK"
        Me.SelectAll_CK.Size = New System.Drawing.Size(48, 16)
        Me.SelectAll_CK.TabIndex = 6
        Me.SelectAll_CK.Text = "全选"
        Me.SelectAll_CK.UseVisualStyleBackColor = True
        '
        'Reserved_Check
        '
        Me.Reserved_Check.AutoSize = True
        Me.Reserved_Check.Location = New System.Drawing.Point(476, 360)
        Me.Reserved_Check.Name = "Reserved_Check"
        Me.Reserved_Check.Size = New System.Drawing.Size(96, 16)
        Me.Reserved_Check.TabIndex = 6
        Me.Reserved_Check.Text = "保留原表格式"
        Me.Reserved_Check.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(465, 470)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 60)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "开始合并"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'mergeGroup1
        '
        Me.mergeGroup1.Controls.Add(Me.Label4)
        Me.mergeGroup1.Controls.Add(Me.Label5)
        Me.mergeGroup1.Controls.Add(Me.Label1)
        Me.mergeGroup1.Controls.Add(Me.EndCom)
        Me.mergeGroup1.Controls.Add(Me.StartCom)
        Me.mergeGroup1.Location = New System.Drawing.Point(6, 470)
        Me.mergeGroup1.Name = "mergeGroup1"
        Me.mergeGroup1.Size = New System.Drawing.Size(447, 60)
        Me.mergeGroup1.TabIndex = 8
        Me.mergeGroup1.TabStop = False
        Me.mergeGroup1.Text = "合并范围"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(125, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "行 至 倒数"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(259, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "行"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "从"
        '
        'EndCom
        '
        Me.EndCom.FormattingEnabled = True
        Me.EndCom.Location = New System.Drawing.Point(196, 26)
        Me.EndCom.Name = "EndCom"
        Me.EndCom.Size = New System.Drawing.Size(57, 20)
        Me.EndCom.TabIndex = 2
        '
        'StartCom
        '
        Me.StartCom.FormattingEnabled = True
        Me.StartCom.Location = New System.Drawing.Point(51, 26)
        Me.StartCom.Name = "StartCom"
        Me.StartCom.Size = New System.Drawing.Size(57, 20)
        Me.StartCom.TabIndex = 2
        '
        'mergeGroup2
        '
        Me.mergeGroup2.Controls.Add(Me.RadioButton3)
        Me.mergeGroup2.Controls.Add(Me.RadioButton2)
        Me.mergeGroup2.Controls.Add(Me.RadioButton1)
        Me.mergeGroup2.Location = New System.Drawing.Point(6, 548)
        Me.mergeGroup2.Name = "mergeGroup2"
        Me.mergeGroup2.Size = New System.Drawing.Size(447, 55)
        Me.mergeGroup2.TabIndex = 9
        Me.mergeGroup2.TabStop = False
        Me.mergeGroup2.Text = "合并后表格命名"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(291, 21)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "工作表名"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(168, 21)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "原工作薄名"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(7, 21)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(137, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "原工作薄名+工作表名"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Sort_Ck
        '
        Me.Sort_Ck.AutoSize = True
        Me.Sort_Ck.Location = New System.Drawing.Point(476, 338)
        Me.Sort_Ck.Name = "Sort_Ck"
        Me.Sort_Ck.Size = New System.Drawing.Size(48, 16)
        Me.Sort_Ck.TabIndex = 10
        Me.Sort_Ck.Text = "排序"
        Me.Sort_Ck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BookRaButton)
        Me.GroupBox2.Controls.Add(Me.ShtRaButton)
        Me.GroupBox2.Location = New System.Drawing.Point(468, 393)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(147, 71)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "合并方式"
        '
        'BookRaButton
        '
        Me.BookRaButton.AutoSize = True
        Me.BookRaButton.Location = New System.Drawing.Point(9, 42)
        Me.BookRaButton.Name = "BookRaButton"
        Me.BookRaButton.Size = New System.Drawing.Size(95, 16)
        Me.BookRaButton.TabIndex = 1
        Me.BookRaButton.TabStop = True
        Me.BookRaButton.Text = "合并成工作薄"
        Me.BookRaButton.UseVisualStyleBackColor = True
        '
        'ShtRaButton
        '
        Me.ShtRaButton.AutoSize = True
        Me.ShtRaButton.Location = New System.Drawing.Point(9, 20)
        Me.ShtRaButton.Name = "ShtRaButton"
        Me.ShtRaButton.Size = New System.Drawing.Size(95, 16)
        Me.ShtRaButton.TabIndex = 0
        Me.ShtRaButton.TabStop = True
        Me.ShtRaButton.Text = "合并成工作表"
        Me.ShtRaButton.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(586, 470)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(29, 60)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(452, 0)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "以浏览方式选择"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        '表格合并
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(622, 535)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Sort_Ck)
        Me.Controls.Add(Me.mergeGroup1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Reserved_Check)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.mergeGroup2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.L1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "表格合并"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "表格合并"
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.mergeGroup1.ResumeLayout(False)
        Me.mergeGroup1.PerformLayout()
        Me.mergeGroup2.ResumeLayout(False)
        Me.mergeGroup2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ShtCom As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectAll_CK As System.Windows.Forms.CheckBox
    Friend WithEvents Reserved_Check As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mergeGroup1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EndCom As System.Windows.Forms.ComboBox
    Friend WithEvents StartCom As System.Windows.Forms.ComboBox
    Friend WithEvents mergeGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents L2 As System.Windows.Forms.ListView
    Friend WithEvents Sort_Ck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BookRaButton As System.Windows.Forms.RadioButton
    Friend WithEvents ShtRaButton As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
End Class
