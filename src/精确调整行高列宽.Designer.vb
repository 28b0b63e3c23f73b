<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 精确调整行高列宽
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
        Me.RowHeight_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColumnWidth_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.RowHeight_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnWidth_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "行高"
        '
        'RowHeight_Nud
        '
        Me.RowHeight_Nud.DecimalPlaces = 1
        Me.RowHeight_Nud.Location = New System.Drawing.Point(58, 18)
        Me.RowHeight_Nud.Maximum = New Decimal(New Integer() {409, 0, 0, 0})
        Me.RowHeight_Nud.Name = "RowHeight_Nud"
        Me.RowHeight_Nud.Size = New System.Drawing.Size(87, 21)
        Me.RowHeight_Nud.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "列宽"
        '
        'ColumnWidth_Nud
        '
        Me.ColumnWidth_Nud.DecimalPlaces = 1
        Me.ColumnWidth_Nud.Location = New System.Drawing.Point(58, 48)
        Me.ColumnWidth_Nud.Maximum = New Decimal(New Integer() {409, 0, 0, 0})
        Me.ColumnWidth_Nud.Name = "ColumnWidth_Nud"
        Me.ColumnWidth_Nud.Size = New System.Drawing.Size(87, 21)
        Me.ColumnWidth_Nud.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gray
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(181, 20)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 49)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(2, 75)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 29)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "正方形单元格"
        Me.ToolTip1.SetToolTip(Me.Button2, "以行高为准，调成一个正方形")
        Me.Button2.UseVisualStyleBackColor = True
        '
        '精确调整行高列宽
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 103)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ColumnWidth_Nud)
        Me.Controls.Add(Me.RowHeight_Nud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "精确调整行高列宽"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "精确调整行高列宽"
        CType(Me.RowHeight_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnWidth_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RowHeight_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnWidth_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
