<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速给单元格内容分类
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ts = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DataColumn_Com = New System.Windows.Forms.ComboBox()
        Me.ResultColumn_Com = New System.Windows.Forms.ComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.EndDate_Com = New System.Windows.Forms.ComboBox()
        Me.StartDate_Com = New System.Windows.Forms.ComboBox()
        Me.MarkDate_Text = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.EndNum_Com = New System.Windows.Forms.ComboBox()
        Me.StartNum_Com = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.MarkNum_Text = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Mark_Text = New System.Windows.Forms.TextBox()
        Me.Word_Text = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(434, 377)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 50)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "开始分类"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(527, 376)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 53)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(5, 378)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 19
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(1, 118)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(602, 252)
        Me.L1.TabIndex = 20
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "数据源所在列"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(312, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 12)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "标记结果放在"
        '
        'DataColumn_Com
        '
        Me.DataColumn_Com.FormattingEnabled = True
        Me.DataColumn_Com.Location = New System.Drawing.Point(84, 2)
        Me.DataColumn_Com.Name = "DataColumn_Com"
        Me.DataColumn_Com.Size = New System.Drawing.Size(198, 20)
        Me.DataColumn_Com.TabIndex = 22
        '
        'ResultColumn_Com
        '
        Me.ResultColumn_Com.FormattingEnabled = True
        Me.ResultColumn_Com.Location = New System.Drawing.Point(395, 2)
        Me.ResultColumn_Com.Name = "ResultColumn_Com"
        Me.ResultColumn_Com.Size = New System.Drawing.Size(198, 20)
        Me.ResultColumn_Com.TabIndex = 22
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.EndDate_Com)
        Me.TabPage4.Controls.Add(Me.StartDate_Com)
        Me.TabPage4.Controls.Add(Me.MarkDate_Text)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Button6)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(594, 58)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "日期"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'EndDate_Com
        '
        Me.EndDate_Com.FormattingEnabled = True
        Me.EndDate_Com.Location = New System.Drawing.Point(137, 30)
        Me.EndDate_Com.Name = "EndDate_Com"
        Me.EndDate_Com.Size = New System.Drawing.Size(101, 20)
        Me.EndDate_Com.TabIndex = 27
        '
        'StartDate_Com
        '
        Me.StartDate_Com.FormattingEnabled = True
        Me.StartDate_Com.Location = New System.Drawing.Point(7, 31)
        Me.StartDate_Com.Name = "StartDate_Com"
        Me.StartDate_Com.Size = New System.Drawing.Size(101, 20)
        Me.StartDate_Com.TabIndex = 28
        '
        'MarkDate_Text
        '
        Me.MarkDate_Text.Location = New System.Drawing.Point(292, 30)
        Me.MarkDate_Text.Name = "MarkDate_Text"
        Me.MarkDate_Text.Size = New System.Drawing.Size(206, 21)
        Me.MarkDate_Text.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(114, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "至"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(247, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "标记为"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(507, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(84, 45)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "添加条件到列表"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "日期范围"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.EndNum_Com)
        Me.TabPage2.Controls.Add(Me.StartNum_Com)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.MarkNum_Text)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(594, 58)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "数字"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'EndNum_Com
        '
        Me.EndNum_Com.FormattingEnabled = True
        Me.EndNum_Com.Location = New System.Drawing.Point(137, 25)
        Me.EndNum_Com.Name = "EndNum_Com"
        Me.EndNum_Com.Size = New System.Drawing.Size(101, 20)
        Me.EndNum_Com.TabIndex = 10
        '
        'StartNum_Com
        '
        Me.StartNum_Com.FormattingEnabled = True
        Me.StartNum_Com.Location = New System.Drawing.Point(7, 26)
        Me.StartNum_Com.Name = "StartNum_Com"
        Me.StartNum_Com.Size = New System.Drawing.Size(101, 20)
        Me.StartNum_Com.TabIndex = 10
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(504, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(84, 45)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "添加条件到列表"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'MarkNum_Text
        '
        Me.MarkNum_Text.Location = New System.Drawing.Point(292, 25)
        Me.MarkNum_Text.Name = "MarkNum_Text"
        Me.MarkNum_Text.Size = New System.Drawing.Size(206, 21)
        Me.MarkNum_Text.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(114, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "至"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(247, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "标记为"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "数字范围"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Mark_Text)
        Me.TabPage1.Controls.Add(Me.Word_Text)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(594, 58)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "文本"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(504, 9)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(84, 45)
        Me.Button7.TabIndex = 10
        Me.Button7.Text = "添加条件到列表"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Mark_Text
        '
        Me.Mark_Text.Location = New System.Drawing.Point(309, 33)
        Me.Mark_Text.Name = "Mark_Text"
        Me.Mark_Text.Size = New System.Drawing.Size(189, 21)
        Me.Mark_Text.TabIndex = 2
        '
        'Word_Text
        '
        Me.Word_Text.Location = New System.Drawing.Point(3, 33)
        Me.Word_Text.Name = "Word_Text"
        Me.Word_Text.Size = New System.Drawing.Size(253, 21)
        Me.Word_Text.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "标记为"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(215, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "文本中：包含（多个关键词用""|""隔开）"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(1, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(602, 84)
        Me.TabControl1.TabIndex = 0
        '
        '快速给单元格内容分类
        '
        Me.ClientSize = New System.Drawing.Size(605, 431)
        Me.Controls.Add(Me.ResultColumn_Com)
        Me.Controls.Add(Me.DataColumn_Com)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "快速给单元格内容分类"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快速给单元格内容分类"
        Me.TopMost = True
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DataColumn_Com As System.Windows.Forms.ComboBox
    Friend WithEvents ResultColumn_Com As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents EndDate_Com As System.Windows.Forms.ComboBox
    Friend WithEvents StartDate_Com As System.Windows.Forms.ComboBox
    Friend WithEvents MarkDate_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents EndNum_Com As System.Windows.Forms.ComboBox
    Friend WithEvents StartNum_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents MarkNum_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Mark_Text As System.Windows.Forms.TextBox
    Friend WithEvents Word_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
