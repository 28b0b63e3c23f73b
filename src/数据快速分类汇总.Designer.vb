<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 数据快速分类汇总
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
        Me.components = New System.ComponentModel.Container()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.ListView()
        Me.L2 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.求和ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.计数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.平均值ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.condition_Com = New System.Windows.Forms.ComboBox()
        Me.AddtoL1_Btn = New System.Windows.Forms.Button()
        Me.Summary_Com = New System.Windows.Forms.ComboBox()
        Me.AddtoL2_Btn = New System.Windows.Forms.Button()
        Me.Start_Btn = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(283, 274)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 39)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "条件列"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "汇总列"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(12, 30)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(347, 101)
        Me.L1.TabIndex = 24
        Me.L1.UseCompatibleStateImageBehavior = False
        '
        'L2
        '
        Me.L2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L2.Location = New System.Drawing.Point(12, 163)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(347, 105)
        Me.L2.TabIndex = 24
        Me.L2.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.求和ToolStripMenuItem, Me.计数ToolStripMenuItem, Me.平均值ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 70)
        '
        '求和ToolStripMenuItem
        '
        Me.求和ToolStripMenuItem.Name = "求和ToolStripMenuItem"
        Me.求和ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.求和ToolStripMenuItem.Text = "求和"
        '
        '计数ToolStripMenuItem
        '
        Me.计数ToolStripMenuItem.Name = "计数ToolStripMenuItem"
        Me.计数ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.计数ToolStripMenuItem.Text = "计数"
        '
        '平均值ToolStripMenuItem
        '
        Me.平均值ToolStripMenuItem.Name = "平均值ToolStripMenuItem"
        Me.平均值ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.平均值ToolStripMenuItem.Text = "平均值"
        '
        'condition_Com
        '
        Me.condition_Com.FormattingEnabled = True
        Me.condition_Com.Location = New System.Drawing.Point(60, 5)
        Me.condition_Com.Name = "condition_Com"
        Me.condition_Com.Size = New System.Drawing.Size(202, 20)
        Me.condition_Com.TabIndex = 25
        '
        'AddtoL1_Btn
        '
        Me.AddtoL1_Btn.Location = New System.Drawing.Point(268, 1)
        Me.AddtoL1_Btn.Name = "AddtoL1_Btn"
        Me.AddtoL1_Btn.Size = New System.Drawing.Size(91, 27)
        Me.AddtoL1_Btn.TabIndex = 26
        Me.AddtoL1_Btn.Text = "添加到列表"
        Me.AddtoL1_Btn.UseVisualStyleBackColor = True
        '
        'Summary_Com
        '
        Me.Summary_Com.FormattingEnabled = True
        Me.Summary_Com.Location = New System.Drawing.Point(60, 137)
        Me.Summary_Com.Name = "Summary_Com"
        Me.Summary_Com.Size = New System.Drawing.Size(202, 20)
        Me.Summary_Com.TabIndex = 25
        '
        'AddtoL2_Btn
        '
        Me.AddtoL2_Btn.Location = New System.Drawing.Point(268, 133)
        Me.AddtoL2_Btn.Name = "AddtoL2_Btn"
        Me.AddtoL2_Btn.Size = New System.Drawing.Size(91, 27)
        Me.AddtoL2_Btn.TabIndex = 26
        Me.AddtoL2_Btn.Text = "添加到列表"
        Me.AddtoL2_Btn.UseVisualStyleBackColor = True
        '
        'Start_Btn
        '
        Me.Start_Btn.Location = New System.Drawing.Point(187, 276)
        Me.Start_Btn.Name = "Start_Btn"
        Me.Start_Btn.Size = New System.Drawing.Size(81, 37)
        Me.Start_Btn.TabIndex = 27
        Me.Start_Btn.Text = "开始汇总"
        Me.Start_Btn.UseVisualStyleBackColor = True
        '
        '数据快速分类汇总
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 318)
        Me.Controls.Add(Me.Start_Btn)
        Me.Controls.Add(Me.AddtoL2_Btn)
        Me.Controls.Add(Me.AddtoL1_Btn)
        Me.Controls.Add(Me.Summary_Com)
        Me.Controls.Add(Me.condition_Com)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Name = "数据快速分类汇总"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据快速分类汇总"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.ListView
    Friend WithEvents L2 As System.Windows.Forms.ListView
    Friend WithEvents condition_Com As System.Windows.Forms.ComboBox
    Friend WithEvents AddtoL1_Btn As System.Windows.Forms.Button
    Friend WithEvents Summary_Com As System.Windows.Forms.ComboBox
    Friend WithEvents AddtoL2_Btn As System.Windows.Forms.Button
    Friend WithEvents Start_Btn As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 求和ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 计数ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 平均值ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
