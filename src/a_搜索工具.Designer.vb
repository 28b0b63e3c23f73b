<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class a_搜索工具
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
        Me.Search_Com = New System.Windows.Forms.ComboBox()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.添加为常用ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设置快捷键ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.添加到右键菜单ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Close_Chk = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工具名称"
        '
        'Search_Com
        '
        Me.Search_Com.FormattingEnabled = True
        Me.Search_Com.Location = New System.Drawing.Point(67, 5)
        Me.Search_Com.Name = "Search_Com"
        Me.Search_Com.Size = New System.Drawing.Size(168, 20)
        Me.Search_Com.TabIndex = 1
        '
        'L1
        '
        Me.L1.BackColor = System.Drawing.Color.White
        Me.L1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.L1.Location = New System.Drawing.Point(9, 31)
        Me.L1.MultiSelect = False
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(824, 367)
        Me.L1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.L1, "双击运行工具，按Ctrl键查看该功能帮助，按Shift添加到常用工具中")
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.添加为常用ToolStripMenuItem, Me.设置快捷键ToolStripMenuItem, Me.添加到右键菜单ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 70)
        '
        '添加为常用ToolStripMenuItem
        '
        Me.添加为常用ToolStripMenuItem.Name = "添加为常用ToolStripMenuItem"
        Me.添加为常用ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.添加为常用ToolStripMenuItem.Text = "添加为常用"
        '
        '设置快捷键ToolStripMenuItem
        '
        Me.设置快捷键ToolStripMenuItem.Name = "设置快捷键ToolStripMenuItem"
        Me.设置快捷键ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.设置快捷键ToolStripMenuItem.Text = "设置快捷键"
        '
        '添加到右键菜单ToolStripMenuItem
        '
        Me.添加到右键菜单ToolStripMenuItem.Name = "添加到右键菜单ToolStripMenuItem"
        Me.添加到右键菜单ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.添加到右键菜单ToolStripMenuItem.Text = "添加到右键菜单"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(241, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 21)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "清空"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 413)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(539, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "双击运行、右键添加常用和设置快捷键，搜索内置功能需输入两个字以上。<WPS不支持搜索内置功能>"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Close_Chk
        '
        Me.Close_Chk.AutoSize = True
        Me.Close_Chk.Location = New System.Drawing.Point(319, 6)
        Me.Close_Chk.Name = "Close_Chk"
        Me.Close_Chk.Size = New System.Drawing.Size(108, 16)
        Me.Close_Chk.TabIndex = 5
        Me.Close_Chk.Text = "双击后关闭窗体"
        Me.Close_Chk.UseVisualStyleBackColor = True
        '
        'a_搜索工具
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 443)
        Me.Controls.Add(Me.Close_Chk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Search_Com)
        Me.Controls.Add(Me.Label1)
        Me.Name = "a_搜索工具"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "搜索工具--双击运行"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Search_Com As System.Windows.Forms.ComboBox
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 添加为常用ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 设置快捷键ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Close_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents 添加到右键菜单ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
