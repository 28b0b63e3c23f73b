<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 插入斜线表头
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Title3_Text = New System.Windows.Forms.TextBox()
        Me.ColumnTitle_Text = New System.Windows.Forms.TextBox()
        Me.RowTitle_Text = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FontSize_Com = New System.Windows.Forms.ComboBox()
        Me.TitleStyle_Com = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Singleline_Pic = New System.Windows.Forms.PictureBox()
        Me.Doubleline_Pic = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Singleline_Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Doubleline_Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Title3_Text)
        Me.GroupBox1.Controls.Add(Me.ColumnTitle_Text)
        Me.GroupBox1.Controls.Add(Me.RowTitle_Text)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.FontSize_Com)
        Me.GroupBox1.Controls.Add(Me.TitleStyle_Com)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 208)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(275, 154)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(43, 43)
        Me.Button5.TabIndex = 14
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(169, 154)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 43)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "开始插入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Title3_Text
        '
        Me.Title3_Text.Location = New System.Drawing.Point(218, 117)
        Me.Title3_Text.Name = "Title3_Text"
        Me.Title3_Text.Size = New System.Drawing.Size(100, 21)
        Me.Title3_Text.TabIndex = 5
        '
        'ColumnTitle_Text
        '
        Me.ColumnTitle_Text.Location = New System.Drawing.Point(218, 85)
        Me.ColumnTitle_Text.Name = "ColumnTitle_Text"
        Me.ColumnTitle_Text.Size = New System.Drawing.Size(100, 21)
        Me.ColumnTitle_Text.TabIndex = 5
        '
        'RowTitle_Text
        '
        Me.RowTitle_Text.Location = New System.Drawing.Point(218, 58)
        Me.RowTitle_Text.Name = "RowTitle_Text"
        Me.RowTitle_Text.Size = New System.Drawing.Size(100, 21)
        Me.RowTitle_Text.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(171, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "标题三"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(171, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "列标题"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "行标题"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Singleline_Pic)
        Me.GroupBox2.Controls.Add(Me.Doubleline_Pic)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(157, 145)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "预览"
        '
        'FontSize_Com
        '
        Me.FontSize_Com.FormattingEnabled = True
        Me.FontSize_Com.Location = New System.Drawing.Point(221, 18)
        Me.FontSize_Com.Name = "FontSize_Com"
        Me.FontSize_Com.Size = New System.Drawing.Size(97, 20)
        Me.FontSize_Com.TabIndex = 2
        '
        'TitleStyle_Com
        '
        Me.TitleStyle_Com.FormattingEnabled = True
        Me.TitleStyle_Com.Location = New System.Drawing.Point(42, 18)
        Me.TitleStyle_Com.Name = "TitleStyle_Com"
        Me.TitleStyle_Com.Size = New System.Drawing.Size(121, 20)
        Me.TitleStyle_Com.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(169, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "字体大小"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "样式"
        '
        'Singleline_Pic
        '
        Me.Singleline_Pic.Image = My.Resources.单线表头1
        Me.Singleline_Pic.Location = New System.Drawing.Point(6, 33)
        Me.Singleline_Pic.Name = "Singleline_Pic"
        Me.Singleline_Pic.Size = New System.Drawing.Size(145, 95)
        Me.Singleline_Pic.TabIndex = 1
        Me.Singleline_Pic.TabStop = False
        '
        'Doubleline_Pic
        '
        Me.Doubleline_Pic.Image = My.Resources.双线表头1
        Me.Doubleline_Pic.Location = New System.Drawing.Point(6, 33)
        Me.Doubleline_Pic.Name = "Doubleline_Pic"
        Me.Doubleline_Pic.Size = New System.Drawing.Size(145, 95)
        Me.Doubleline_Pic.TabIndex = 1
        Me.Doubleline_Pic.TabStop = False
        '
        '插入斜线表头
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 232)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "插入斜线表头"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "插入斜线表头"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Singleline_Pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Doubleline_Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Title3_Text As System.Windows.Forms.TextBox
    Friend WithEvents ColumnTitle_Text As System.Windows.Forms.TextBox
    Friend WithEvents RowTitle_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents FontSize_Com As System.Windows.Forms.ComboBox
    Friend WithEvents TitleStyle_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Singleline_Pic As System.Windows.Forms.PictureBox
    Friend WithEvents Doubleline_Pic As System.Windows.Forms.PictureBox
End Class
