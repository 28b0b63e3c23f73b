<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 一键生成工资条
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StartR_Nud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EndR_Nud = New System.Windows.Forms.NumericUpDown()
        Me.ts = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndR_Nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "标题行"
        '
        'StartR_Nud
        '
        Me.StartR_Nud.Location = New System.Drawing.Point(51, 9)
        Me.StartR_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.StartR_Nud.Name = "StartR_Nud"
        Me.StartR_Nud.Size = New System.Drawing.Size(68, 21)
        Me.StartR_Nud.TabIndex = 1
        Me.StartR_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "到"
        '
        'EndR_Nud
        '
        Me.EndR_Nud.Location = New System.Drawing.Point(148, 9)
        Me.EndR_Nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndR_Nud.Name = "EndR_Nud"
        Me.EndR_Nud.Size = New System.Drawing.Size(72, 21)
        Me.EndR_Nud.TabIndex = 1
        Me.EndR_Nud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ts
        '
        Me.ts.AutoSize = True
        Me.ts.Location = New System.Drawing.Point(0, 42)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(0, 12)
        Me.ts.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(269, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 36)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "一键生成"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gray
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(269, 50)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 35)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "帮助"
        Me.Button5.UseVisualStyleBackColor = False
        '
        '一键生成工资条
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 99)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.EndR_Nud)
        Me.Controls.Add(Me.StartR_Nud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "一键生成工资条"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "一键生成工资条"
        Me.TopMost = True
        CType(Me.StartR_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndR_Nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StartR_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EndR_Nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents ts As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
