<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 导入其他表格内容到当前表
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Book_Com = New System.Windows.Forms.ComboBox()
        Me.Sheet_Com = New System.Windows.Forms.ComboBox()
        Me.InputTitleRow_Nud = New System.Windows.Forms.NumericUpDown()
        Me.ActiveSheetTitle_Nud = New System.Windows.Forms.NumericUpDown()
        CType(Me.InputTitleRow_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveSheetTitle_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "导入的工作薄"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "导入的工作表"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "导入表标题行"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(229, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "当前表标题所在行"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(12, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(269, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "根据当前表格的标题，把其他表格内容导入对应列"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(287, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 32)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "开始导入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(365, 88)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 33)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Book_Com
        '
        Me.Book_Com.FormattingEnabled = True
        Me.Book_Com.Location = New System.Drawing.Point(95, 6)
        Me.Book_Com.Name = "Book_Com"
        Me.Book_Com.Size = New System.Drawing.Size(318, 20)
        Me.Book_Com.TabIndex = 15
        '
        'Sheet_Com
        '
        Me.Sheet_Com.FormattingEnabled = True
        Me.Sheet_Com.Location = New System.Drawing.Point(95, 31)
        Me.Sheet_Com.Name = "Sheet_Com"
        Me.Sheet_Com.Size = New System.Drawing.Size(318, 20)
        Me.Sheet_Com.TabIndex = 15
        '
        'InputTitleRow_Nud
        '
        Me.InputTitleRow_Nud.Location = New System.Drawing.Point(95, 57)
        Me.InputTitleRow_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.InputTitleRow_Nud.Name = "InputTitleRow_Nud"
        Me.InputTitleRow_Nud.Size = New System.Drawing.Size(120, 21)
        Me.InputTitleRow_Nud.TabIndex = 16
        Me.InputTitleRow_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ActiveSheetTitle_Nud
        '
        Me.ActiveSheetTitle_Nud.Location = New System.Drawing.Point(336, 59)
        Me.ActiveSheetTitle_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ActiveSheetTitle_Nud.Name = "ActiveSheetTitle_Nud"
        Me.ActiveSheetTitle_Nud.Size = New System.Drawing.Size(81, 21)
        Me.ActiveSheetTitle_Nud.TabIndex = 16
        Me.ActiveSheetTitle_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        '导入其他表格内容到当前表
        '
        Me.ClientSize = New System.Drawing.Size(422, 127)
        Me.Controls.Add(Me.ActiveSheetTitle_Nud)
        Me.Controls.Add(Me.InputTitleRow_Nud)
        Me.Controls.Add(Me.Sheet_Com)
        Me.Controls.Add(Me.Book_Com)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "导入其他表格内容到当前表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "导入其他表格相同标题内容到当前表格"
        Me.TopMost = True
        CType(Me.InputTitleRow_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveSheetTitle_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Book_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Sheet_Com As System.Windows.Forms.ComboBox
    Friend WithEvents InputTitleRow_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents ActiveSheetTitle_Nud As System.Windows.Forms.NumericUpDown
End Class
