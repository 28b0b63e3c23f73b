<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 拼写检查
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
        Me.List1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.排除该单词ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.mark_Chk = New System.Windows.Forms.CheckBox()
        Me.ts = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.List1.Location = New System.Drawing.Point(2, 24)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(291, 327)
        Me.List1.TabIndex = 0
        Me.List1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.排除该单词ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(137, 26)
        '
        '排除该单词ToolStripMenuItem
        '
        Me.排除该单词ToolStripMenuItem.Name = "排除该单词ToolStripMenuItem"
        Me.排除该单词ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.排除该单词ToolStripMenuItem.Text = "排除该单词"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(281, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "检查结果(双击跳转，右键列表可以排除选定项检查)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(183, 382)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 33)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "重新检查"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(249, 382)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(44, 33)
        Me.Button5.TabIndex = 17
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'mark_Chk
        '
        Me.mark_Chk.AutoSize = True
        Me.mark_Chk.Location = New System.Drawing.Point(4, 391)
        Me.mark_Chk.Name = "mark_Chk"
        Me.mark_Chk.Size = New System.Drawing.Size(108, 16)
        Me.mark_Chk.TabIndex = 18
        Me.mark_Chk.Text = "在单元格中标记"
        Me.mark_Chk.UseVisualStyleBackColor = True
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ts.Location = New System.Drawing.Point(8, 358)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 19
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(113, 382)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(69, 33)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "编辑词库"
        Me.Button4.UseVisualStyleBackColor = True
        '
        '拼写检查
        '
        Me.ClientSize = New System.Drawing.Size(298, 420)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.mark_Chk)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.List1)
        Me.Name = "拼写检查"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "英文拼写检查"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Range_Text As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GetRange_Btn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Merge_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Max_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Min_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Average_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents CountA_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Sum_Rad As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents List1 As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents mark_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 排除该单词ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
