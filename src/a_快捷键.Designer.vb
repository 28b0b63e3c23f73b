<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class a_快捷键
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
        Me.L1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.删除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolName_Com = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HotKey_Com = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ts = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'L1
        '
        Me.L1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L1.Location = New System.Drawing.Point(6, 13)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(548, 283)
        Me.L1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.L1, "双击可修改，右键可删除")
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.删除ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        '删除ToolStripMenuItem
        '
        Me.删除ToolStripMenuItem.Name = "删除ToolStripMenuItem"
        Me.删除ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.删除ToolStripMenuItem.Text = "删除"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "设置"
        Me.ToolTip1.SetToolTip(Me.Label1, "输入工具前两个字符，然后点击下拉可快速定位")
        '
        'ToolName_Com
        '
        Me.ToolName_Com.FormattingEnabled = True
        Me.ToolName_Com.Location = New System.Drawing.Point(39, 6)
        Me.ToolName_Com.Name = "ToolName_Com"
        Me.ToolName_Com.Size = New System.Drawing.Size(158, 20)
        Me.ToolName_Com.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ToolName_Com, "输入工具前两个字符，然后点击下拉可快速定位")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(203, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "快捷键为："
        '
        'HotKey_Com
        '
        Me.HotKey_Com.FormattingEnabled = True
        Me.HotKey_Com.Location = New System.Drawing.Point(274, 6)
        Me.HotKey_Com.Name = "HotKey_Com"
        Me.HotKey_Com.Size = New System.Drawing.Size(178, 20)
        Me.HotKey_Com.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(464, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 30)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "添加"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.L1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 302)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "已设置列表"
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(12, 358)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 6
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(464, 387)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 72)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "保存并关闭"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(484, 358)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "全部清空"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'a_快捷键
        '
        Me.ClientSize = New System.Drawing.Size(572, 471)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.HotKey_Com)
        Me.Controls.Add(Me.ToolName_Com)
        Me.Controls.Add(Me.Label1)
        Me.Name = "a_快捷键"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快捷键设置"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolName_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HotKey_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 删除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
