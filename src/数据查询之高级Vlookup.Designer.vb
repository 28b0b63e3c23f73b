<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 数据查询之高级Vlookup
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
        Me.Condition_List = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Book_Com = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Result_Com = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Search_List = New System.Windows.Forms.CheckedListBox()
        Me.Return_Com = New System.Windows.Forms.ComboBox()
        Me.Sheet_Com = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IgnoreCase_Chk = New System.Windows.Forms.CheckBox()
        Me.Mark_Chk = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Condition_List
        '
        Me.Condition_List.CheckOnClick = True
        Me.Condition_List.FormattingEnabled = True
        Me.Condition_List.Location = New System.Drawing.Point(7, 20)
        Me.Condition_List.Name = "Condition_List"
        Me.Condition_List.Size = New System.Drawing.Size(272, 212)
        Me.Condition_List.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "工作薄"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "工作表"
        '
        'Book_Com
        '
        Me.Book_Com.FormattingEnabled = True
        Me.Book_Com.Location = New System.Drawing.Point(58, 23)
        Me.Book_Com.Name = "Book_Com"
        Me.Book_Com.Size = New System.Drawing.Size(317, 20)
        Me.Book_Com.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(287, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "3> 通过和表中以下列相匹配，如果找到一样的单元格"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Condition_List)
        Me.GroupBox1.Controls.Add(Me.Result_Com)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 277)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "【条件列】 1> 根据当前表格以下列为查询条件"
        '
        'Result_Com
        '
        Me.Result_Com.FormattingEnabled = True
        Me.Result_Com.Location = New System.Drawing.Point(108, 247)
        Me.Result_Com.Name = "Result_Com"
        Me.Result_Com.Size = New System.Drawing.Size(154, 20)
        Me.Result_Com.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(268, 250)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "列"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 250)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "5> 匹配结果放在"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Search_List)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Return_Com)
        Me.GroupBox2.Controls.Add(Me.Sheet_Com)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Book_Com)
        Me.GroupBox2.Location = New System.Drawing.Point(309, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(385, 277)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "【查询列】 2> 去以下表格中查询"
        '
        'Search_List
        '
        Me.Search_List.CheckOnClick = True
        Me.Search_List.FormattingEnabled = True
        Me.Search_List.Location = New System.Drawing.Point(13, 88)
        Me.Search_List.Name = "Search_List"
        Me.Search_List.Size = New System.Drawing.Size(362, 148)
        Me.Search_List.TabIndex = 1
        '
        'Return_Com
        '
        Me.Return_Com.FormattingEnabled = True
        Me.Return_Com.Location = New System.Drawing.Point(95, 247)
        Me.Return_Com.Name = "Return_Com"
        Me.Return_Com.Size = New System.Drawing.Size(228, 20)
        Me.Return_Com.TabIndex = 3
        '
        'Sheet_Com
        '
        Me.Sheet_Com.FormattingEnabled = True
        Me.Sheet_Com.Location = New System.Drawing.Point(58, 50)
        Me.Sheet_Com.Name = "Sheet_Com"
        Me.Sheet_Com.Size = New System.Drawing.Size(317, 20)
        Me.Sheet_Com.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 250)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "列内容"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 251)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "4> 返回该行的"
        '
        'IgnoreCase_Chk
        '
        Me.IgnoreCase_Chk.AutoSize = True
        Me.IgnoreCase_Chk.Location = New System.Drawing.Point(12, 298)
        Me.IgnoreCase_Chk.Name = "IgnoreCase_Chk"
        Me.IgnoreCase_Chk.Size = New System.Drawing.Size(96, 16)
        Me.IgnoreCase_Chk.TabIndex = 9
        Me.IgnoreCase_Chk.Text = "不区分大小写"
        Me.IgnoreCase_Chk.UseVisualStyleBackColor = True
        '
        'Mark_Chk
        '
        Me.Mark_Chk.AutoSize = True
        Me.Mark_Chk.Location = New System.Drawing.Point(114, 298)
        Me.Mark_Chk.Name = "Mark_Chk"
        Me.Mark_Chk.Size = New System.Drawing.Size(132, 16)
        Me.Mark_Chk.TabIndex = 9
        Me.Mark_Chk.Text = "标明未查询到的数据"
        Me.Mark_Chk.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(500, 292)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 33)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "开始查询"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(613, 293)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 32)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(307, 302)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 12)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "多个结果会用""|""连接"
        '
        '数据查询之高级Vlookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 326)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Mark_Chk)
        Me.Controls.Add(Me.IgnoreCase_Chk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "数据查询之高级Vlookup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据查询之高级Vlookup"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Condition_List As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Book_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Search_List As System.Windows.Forms.CheckedListBox
    Friend WithEvents Return_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Sheet_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Result_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents IgnoreCase_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Mark_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
