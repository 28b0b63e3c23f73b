<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 应用页面设置到其他表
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PrintQuality_Chk = New System.Windows.Forms.CheckBox()
        Me.ColumnsWidth_Chk = New System.Windows.Forms.CheckBox()
        Me.FirstPageNumber_Chk = New System.Windows.Forms.CheckBox()
        Me.PaperSize_Chk = New System.Windows.Forms.CheckBox()
        Me.Zoom_Chk = New System.Windows.Forms.CheckBox()
        Me.Orientation_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.FooterMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.CenterVertically_Chk = New System.Windows.Forms.CheckBox()
        Me.CenterHorizontally_Chk = New System.Windows.Forms.CheckBox()
        Me.HeaderMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.BottomMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.TopMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.RightMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.LeftMargin_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.OddAndEvenPagesHeaderFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.AlignMarginsHeaderFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.ScaleWithDocHeaderFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.DifferentFirstPageHeaderFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.RightFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.CenterFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.RightHeader_Chk = New System.Windows.Forms.CheckBox()
        Me.LeftFooter_Chk = New System.Windows.Forms.CheckBox()
        Me.CenterHeader_Chk = New System.Windows.Forms.CheckBox()
        Me.LeftHeader_Chk = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.PrintErrors_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintComments_Chk = New System.Windows.Forms.CheckBox()
        Me.Order_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintHeadings_Chk = New System.Windows.Forms.CheckBox()
        Me.Draft_Chk = New System.Windows.Forms.CheckBox()
        Me.BlackAndWhite_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintTitleColumns_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintGridlines_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintTitleRows_Chk = New System.Windows.Forms.CheckBox()
        Me.PrintArea_Chk = New System.Windows.Forms.CheckBox()
        Me.BookList_Com = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.SelectAll_Chk = New System.Windows.Forms.CheckBox()
        Me.Sht_ListView = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.PrintQuality_Chk)
        Me.GroupBox1.Controls.Add(Me.ColumnsWidth_Chk)
        Me.GroupBox1.Controls.Add(Me.FirstPageNumber_Chk)
        Me.GroupBox1.Controls.Add(Me.PaperSize_Chk)
        Me.GroupBox1.Controls.Add(Me.Zoom_Chk)
        Me.GroupBox1.Controls.Add(Me.Orientation_Chk)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 73)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "页面"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(38, 0)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 17
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PrintQuality_Chk
        '
        Me.PrintQuality_Chk.AutoSize = True
        Me.PrintQuality_Chk.Location = New System.Drawing.Point(111, 42)
        Me.PrintQuality_Chk.Name = "PrintQuality_Chk"
        Me.PrintQuality_Chk.Size = New System.Drawing.Size(72, 16)
        Me.PrintQuality_Chk.TabIndex = 0
        Me.PrintQuality_Chk.Text = "打印质量"
        Me.PrintQuality_Chk.UseVisualStyleBackColor = True
        '
        'ColumnsWidth_Chk
        '
        Me.ColumnsWidth_Chk.AutoSize = True
        Me.ColumnsWidth_Chk.ForeColor = System.Drawing.Color.Red
        Me.ColumnsWidth_Chk.Location = New System.Drawing.Point(208, 42)
        Me.ColumnsWidth_Chk.Name = "ColumnsWidth_Chk"
        Me.ColumnsWidth_Chk.Size = New System.Drawing.Size(48, 16)
        Me.ColumnsWidth_Chk.TabIndex = 0
        Me.ColumnsWidth_Chk.Text = "列宽"
        Me.ColumnsWidth_Chk.UseVisualStyleBackColor = True
        '
        'FirstPageNumber_Chk
        '
        Me.FirstPageNumber_Chk.AutoSize = True
        Me.FirstPageNumber_Chk.Location = New System.Drawing.Point(208, 20)
        Me.FirstPageNumber_Chk.Name = "FirstPageNumber_Chk"
        Me.FirstPageNumber_Chk.Size = New System.Drawing.Size(72, 16)
        Me.FirstPageNumber_Chk.TabIndex = 0
        Me.FirstPageNumber_Chk.Text = "起始页码"
        Me.FirstPageNumber_Chk.UseVisualStyleBackColor = True
        '
        'PaperSize_Chk
        '
        Me.PaperSize_Chk.AutoSize = True
        Me.PaperSize_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaperSize_Chk.Location = New System.Drawing.Point(111, 20)
        Me.PaperSize_Chk.Name = "PaperSize_Chk"
        Me.PaperSize_Chk.Size = New System.Drawing.Size(72, 16)
        Me.PaperSize_Chk.TabIndex = 0
        Me.PaperSize_Chk.Text = "纸张大小"
        Me.PaperSize_Chk.UseVisualStyleBackColor = True
        '
        'Zoom_Chk
        '
        Me.Zoom_Chk.AutoSize = True
        Me.Zoom_Chk.Location = New System.Drawing.Point(17, 42)
        Me.Zoom_Chk.Name = "Zoom_Chk"
        Me.Zoom_Chk.Size = New System.Drawing.Size(72, 16)
        Me.Zoom_Chk.TabIndex = 0
        Me.Zoom_Chk.Text = "缩放比例"
        Me.Zoom_Chk.UseVisualStyleBackColor = True
        '
        'Orientation_Chk
        '
        Me.Orientation_Chk.AutoSize = True
        Me.Orientation_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Orientation_Chk.Location = New System.Drawing.Point(17, 20)
        Me.Orientation_Chk.Name = "Orientation_Chk"
        Me.Orientation_Chk.Size = New System.Drawing.Size(72, 16)
        Me.Orientation_Chk.TabIndex = 0
        Me.Orientation_Chk.Text = "纸张方向"
        Me.Orientation_Chk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.FooterMargin_Chk)
        Me.GroupBox2.Controls.Add(Me.CenterVertically_Chk)
        Me.GroupBox2.Controls.Add(Me.CenterHorizontally_Chk)
        Me.GroupBox2.Controls.Add(Me.HeaderMargin_Chk)
        Me.GroupBox2.Controls.Add(Me.BottomMargin_Chk)
        Me.GroupBox2.Controls.Add(Me.TopMargin_Chk)
        Me.GroupBox2.Controls.Add(Me.RightMargin_Chk)
        Me.GroupBox2.Controls.Add(Me.LeftMargin_Chk)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 91)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 73)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "页面距"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(50, 0)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 17
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'FooterMargin_Chk
        '
        Me.FooterMargin_Chk.AutoSize = True
        Me.FooterMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FooterMargin_Chk.Location = New System.Drawing.Point(208, 42)
        Me.FooterMargin_Chk.Name = "FooterMargin_Chk"
        Me.FooterMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.FooterMargin_Chk.TabIndex = 0
        Me.FooterMargin_Chk.Text = "页脚距"
        Me.FooterMargin_Chk.UseVisualStyleBackColor = True
        '
        'CenterVertically_Chk
        '
        Me.CenterVertically_Chk.AutoSize = True
        Me.CenterVertically_Chk.Location = New System.Drawing.Point(298, 42)
        Me.CenterVertically_Chk.Name = "CenterVertically_Chk"
        Me.CenterVertically_Chk.Size = New System.Drawing.Size(96, 16)
        Me.CenterVertically_Chk.TabIndex = 0
        Me.CenterVertically_Chk.Text = "垂直居中方式"
        Me.CenterVertically_Chk.UseVisualStyleBackColor = True
        '
        'CenterHorizontally_Chk
        '
        Me.CenterHorizontally_Chk.AutoSize = True
        Me.CenterHorizontally_Chk.Location = New System.Drawing.Point(298, 20)
        Me.CenterHorizontally_Chk.Name = "CenterHorizontally_Chk"
        Me.CenterHorizontally_Chk.Size = New System.Drawing.Size(96, 16)
        Me.CenterHorizontally_Chk.TabIndex = 0
        Me.CenterHorizontally_Chk.Text = "水平居中方式"
        Me.CenterHorizontally_Chk.UseVisualStyleBackColor = True
        '
        'HeaderMargin_Chk
        '
        Me.HeaderMargin_Chk.AutoSize = True
        Me.HeaderMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HeaderMargin_Chk.Location = New System.Drawing.Point(208, 20)
        Me.HeaderMargin_Chk.Name = "HeaderMargin_Chk"
        Me.HeaderMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.HeaderMargin_Chk.TabIndex = 0
        Me.HeaderMargin_Chk.Text = "页眉距"
        Me.HeaderMargin_Chk.UseVisualStyleBackColor = True
        '
        'BottomMargin_Chk
        '
        Me.BottomMargin_Chk.AutoSize = True
        Me.BottomMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BottomMargin_Chk.Location = New System.Drawing.Point(111, 42)
        Me.BottomMargin_Chk.Name = "BottomMargin_Chk"
        Me.BottomMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.BottomMargin_Chk.TabIndex = 0
        Me.BottomMargin_Chk.Text = "下边距"
        Me.BottomMargin_Chk.UseVisualStyleBackColor = True
        '
        'TopMargin_Chk
        '
        Me.TopMargin_Chk.AutoSize = True
        Me.TopMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TopMargin_Chk.Location = New System.Drawing.Point(111, 20)
        Me.TopMargin_Chk.Name = "TopMargin_Chk"
        Me.TopMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.TopMargin_Chk.TabIndex = 0
        Me.TopMargin_Chk.Text = "上边距"
        Me.TopMargin_Chk.UseVisualStyleBackColor = True
        '
        'RightMargin_Chk
        '
        Me.RightMargin_Chk.AutoSize = True
        Me.RightMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RightMargin_Chk.Location = New System.Drawing.Point(17, 42)
        Me.RightMargin_Chk.Name = "RightMargin_Chk"
        Me.RightMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.RightMargin_Chk.TabIndex = 0
        Me.RightMargin_Chk.Text = "右边距"
        Me.RightMargin_Chk.UseVisualStyleBackColor = True
        '
        'LeftMargin_Chk
        '
        Me.LeftMargin_Chk.AutoSize = True
        Me.LeftMargin_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LeftMargin_Chk.Location = New System.Drawing.Point(17, 20)
        Me.LeftMargin_Chk.Name = "LeftMargin_Chk"
        Me.LeftMargin_Chk.Size = New System.Drawing.Size(60, 16)
        Me.LeftMargin_Chk.TabIndex = 0
        Me.LeftMargin_Chk.Text = "左边距"
        Me.LeftMargin_Chk.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.OddAndEvenPagesHeaderFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.AlignMarginsHeaderFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.ScaleWithDocHeaderFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.DifferentFirstPageHeaderFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.RightFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.CenterFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.RightHeader_Chk)
        Me.GroupBox3.Controls.Add(Me.LeftFooter_Chk)
        Me.GroupBox3.Controls.Add(Me.CenterHeader_Chk)
        Me.GroupBox3.Controls.Add(Me.LeftHeader_Chk)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 170)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 92)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "页眉/页脚"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(72, 0)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 17
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'OddAndEvenPagesHeaderFooter_Chk
        '
        Me.OddAndEvenPagesHeaderFooter_Chk.AutoSize = True
        Me.OddAndEvenPagesHeaderFooter_Chk.Location = New System.Drawing.Point(208, 20)
        Me.OddAndEvenPagesHeaderFooter_Chk.Name = "OddAndEvenPagesHeaderFooter_Chk"
        Me.OddAndEvenPagesHeaderFooter_Chk.Size = New System.Drawing.Size(84, 16)
        Me.OddAndEvenPagesHeaderFooter_Chk.TabIndex = 0
        Me.OddAndEvenPagesHeaderFooter_Chk.Text = "奇偶页不同"
        Me.OddAndEvenPagesHeaderFooter_Chk.UseVisualStyleBackColor = True
        '
        'AlignMarginsHeaderFooter_Chk
        '
        Me.AlignMarginsHeaderFooter_Chk.AutoSize = True
        Me.AlignMarginsHeaderFooter_Chk.Location = New System.Drawing.Point(298, 42)
        Me.AlignMarginsHeaderFooter_Chk.Name = "AlignMarginsHeaderFooter_Chk"
        Me.AlignMarginsHeaderFooter_Chk.Size = New System.Drawing.Size(96, 16)
        Me.AlignMarginsHeaderFooter_Chk.TabIndex = 0
        Me.AlignMarginsHeaderFooter_Chk.Text = "与页边距对齐"
        Me.AlignMarginsHeaderFooter_Chk.UseVisualStyleBackColor = True
        '
        'ScaleWithDocHeaderFooter_Chk
        '
        Me.ScaleWithDocHeaderFooter_Chk.AutoSize = True
        Me.ScaleWithDocHeaderFooter_Chk.Location = New System.Drawing.Point(298, 20)
        Me.ScaleWithDocHeaderFooter_Chk.Name = "ScaleWithDocHeaderFooter_Chk"
        Me.ScaleWithDocHeaderFooter_Chk.Size = New System.Drawing.Size(108, 16)
        Me.ScaleWithDocHeaderFooter_Chk.TabIndex = 0
        Me.ScaleWithDocHeaderFooter_Chk.Text = "随文档自动缩放"
        Me.ScaleWithDocHeaderFooter_Chk.UseVisualStyleBackColor = True
        '
        'DifferentFirstPageHeaderFooter_Chk
        '
        Me.DifferentFirstPageHeaderFooter_Chk.AutoSize = True
        Me.DifferentFirstPageHeaderFooter_Chk.Location = New System.Drawing.Point(208, 42)
        Me.DifferentFirstPageHeaderFooter_Chk.Name = "DifferentFirstPageHeaderFooter_Chk"
        Me.DifferentFirstPageHeaderFooter_Chk.Size = New System.Drawing.Size(72, 16)
        Me.DifferentFirstPageHeaderFooter_Chk.TabIndex = 0
        Me.DifferentFirstPageHeaderFooter_Chk.Text = "首页不同"
        Me.DifferentFirstPageHeaderFooter_Chk.UseVisualStyleBackColor = True
        '
        'RightFooter_Chk
        '
        Me.RightFooter_Chk.AutoSize = True
        Me.RightFooter_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RightFooter_Chk.Location = New System.Drawing.Point(111, 64)
        Me.RightFooter_Chk.Name = "RightFooter_Chk"
        Me.RightFooter_Chk.Size = New System.Drawing.Size(72, 16)
        Me.RightFooter_Chk.TabIndex = 0
        Me.RightFooter_Chk.Text = "页眉右边"
        Me.RightFooter_Chk.UseVisualStyleBackColor = True
        '
        'CenterFooter_Chk
        '
        Me.CenterFooter_Chk.AutoSize = True
        Me.CenterFooter_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterFooter_Chk.Location = New System.Drawing.Point(111, 42)
        Me.CenterFooter_Chk.Name = "CenterFooter_Chk"
        Me.CenterFooter_Chk.Size = New System.Drawing.Size(72, 16)
        Me.CenterFooter_Chk.TabIndex = 0
        Me.CenterFooter_Chk.Text = "页脚中间"
        Me.CenterFooter_Chk.UseVisualStyleBackColor = True
        '
        'RightHeader_Chk
        '
        Me.RightHeader_Chk.AutoSize = True
        Me.RightHeader_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RightHeader_Chk.Location = New System.Drawing.Point(17, 64)
        Me.RightHeader_Chk.Name = "RightHeader_Chk"
        Me.RightHeader_Chk.Size = New System.Drawing.Size(72, 16)
        Me.RightHeader_Chk.TabIndex = 0
        Me.RightHeader_Chk.Text = "页眉右边"
        Me.RightHeader_Chk.UseVisualStyleBackColor = True
        '
        'LeftFooter_Chk
        '
        Me.LeftFooter_Chk.AutoSize = True
        Me.LeftFooter_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LeftFooter_Chk.Location = New System.Drawing.Point(111, 20)
        Me.LeftFooter_Chk.Name = "LeftFooter_Chk"
        Me.LeftFooter_Chk.Size = New System.Drawing.Size(72, 16)
        Me.LeftFooter_Chk.TabIndex = 0
        Me.LeftFooter_Chk.Text = "页脚左边"
        Me.LeftFooter_Chk.UseVisualStyleBackColor = True
        '
        'CenterHeader_Chk
        '
        Me.CenterHeader_Chk.AutoSize = True
        Me.CenterHeader_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterHeader_Chk.Location = New System.Drawing.Point(17, 42)
        Me.CenterHeader_Chk.Name = "CenterHeader_Chk"
        Me.CenterHeader_Chk.Size = New System.Drawing.Size(72, 16)
        Me.CenterHeader_Chk.TabIndex = 0
        Me.CenterHeader_Chk.Text = "页眉中间"
        Me.CenterHeader_Chk.UseVisualStyleBackColor = True
        '
        'LeftHeader_Chk
        '
        Me.LeftHeader_Chk.AutoSize = True
        Me.LeftHeader_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LeftHeader_Chk.Location = New System.Drawing.Point(17, 20)
        Me.LeftHeader_Chk.Name = "LeftHeader_Chk"
        Me.LeftHeader_Chk.Size = New System.Drawing.Size(72, 16)
        Me.LeftHeader_Chk.TabIndex = 0
        Me.LeftHeader_Chk.Text = "页眉左边"
        Me.LeftHeader_Chk.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox4)
        Me.GroupBox4.Controls.Add(Me.PrintErrors_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintComments_Chk)
        Me.GroupBox4.Controls.Add(Me.Order_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintHeadings_Chk)
        Me.GroupBox4.Controls.Add(Me.Draft_Chk)
        Me.GroupBox4.Controls.Add(Me.BlackAndWhite_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintTitleColumns_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintGridlines_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintTitleRows_Chk)
        Me.GroupBox4.Controls.Add(Me.PrintArea_Chk)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 268)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(416, 92)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "工作表"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(50, 0)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 17
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'PrintErrors_Chk
        '
        Me.PrintErrors_Chk.AutoSize = True
        Me.PrintErrors_Chk.Location = New System.Drawing.Point(298, 42)
        Me.PrintErrors_Chk.Name = "PrintErrors_Chk"
        Me.PrintErrors_Chk.Size = New System.Drawing.Size(84, 16)
        Me.PrintErrors_Chk.TabIndex = 0
        Me.PrintErrors_Chk.Text = "错误单元格"
        Me.PrintErrors_Chk.UseVisualStyleBackColor = True
        '
        'PrintComments_Chk
        '
        Me.PrintComments_Chk.AutoSize = True
        Me.PrintComments_Chk.Location = New System.Drawing.Point(208, 42)
        Me.PrintComments_Chk.Name = "PrintComments_Chk"
        Me.PrintComments_Chk.Size = New System.Drawing.Size(48, 16)
        Me.PrintComments_Chk.TabIndex = 0
        Me.PrintComments_Chk.Text = "批注"
        Me.PrintComments_Chk.UseVisualStyleBackColor = True
        '
        'Order_Chk
        '
        Me.Order_Chk.AutoSize = True
        Me.Order_Chk.Location = New System.Drawing.Point(298, 20)
        Me.Order_Chk.Name = "Order_Chk"
        Me.Order_Chk.Size = New System.Drawing.Size(72, 16)
        Me.Order_Chk.TabIndex = 0
        Me.Order_Chk.Text = "打印顺序"
        Me.Order_Chk.UseVisualStyleBackColor = True
        '
        'PrintHeadings_Chk
        '
        Me.PrintHeadings_Chk.AutoSize = True
        Me.PrintHeadings_Chk.Location = New System.Drawing.Point(208, 20)
        Me.PrintHeadings_Chk.Name = "PrintHeadings_Chk"
        Me.PrintHeadings_Chk.Size = New System.Drawing.Size(72, 16)
        Me.PrintHeadings_Chk.TabIndex = 0
        Me.PrintHeadings_Chk.Text = "行号列标"
        Me.PrintHeadings_Chk.UseVisualStyleBackColor = True
        '
        'Draft_Chk
        '
        Me.Draft_Chk.AutoSize = True
        Me.Draft_Chk.Location = New System.Drawing.Point(111, 64)
        Me.Draft_Chk.Name = "Draft_Chk"
        Me.Draft_Chk.Size = New System.Drawing.Size(72, 16)
        Me.Draft_Chk.TabIndex = 0
        Me.Draft_Chk.Text = "草稿品质"
        Me.Draft_Chk.UseVisualStyleBackColor = True
        '
        'BlackAndWhite_Chk
        '
        Me.BlackAndWhite_Chk.AutoSize = True
        Me.BlackAndWhite_Chk.Location = New System.Drawing.Point(111, 42)
        Me.BlackAndWhite_Chk.Name = "BlackAndWhite_Chk"
        Me.BlackAndWhite_Chk.Size = New System.Drawing.Size(72, 16)
        Me.BlackAndWhite_Chk.TabIndex = 0
        Me.BlackAndWhite_Chk.Text = "单色打印"
        Me.BlackAndWhite_Chk.UseVisualStyleBackColor = True
        '
        'PrintTitleColumns_Chk
        '
        Me.PrintTitleColumns_Chk.AutoSize = True
        Me.PrintTitleColumns_Chk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintTitleColumns_Chk.Location = New System.Drawing.Point(17, 64)
        Me.PrintTitleColumns_Chk.Name = "PrintTitleColumns_Chk"
        Me.PrintTitleColumns_Chk.Size = New System.Drawing.Size(84, 16)
        Me.PrintTitleColumns_Chk.TabIndex = 0
        Me.PrintTitleColumns_Chk.Text = "左端标题行"
        Me.PrintTitleColumns_Chk.UseVisualStyleBackColor = True
        '
        'PrintGridlines_Chk
        '
        Me.PrintGridlines_Chk.AutoSize = True
        Me.PrintGridlines_Chk.Location = New System.Drawing.Point(111, 20)
        Me.PrintGridlines_Chk.Name = "PrintGridlines_Chk"
        Me.PrintGridlines_Chk.Size = New System.Drawing.Size(60, 16)
        Me.PrintGridlines_Chk.TabIndex = 0
        Me.PrintGridlines_Chk.Text = "网格线"
        Me.PrintGridlines_Chk.UseVisualStyleBackColor = True
        '
        'PrintTitleRows_Chk
        '
        Me.PrintTitleRows_Chk.AutoSize = True
        Me.PrintTitleRows_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrintTitleRows_Chk.Location = New System.Drawing.Point(17, 42)
        Me.PrintTitleRows_Chk.Name = "PrintTitleRows_Chk"
        Me.PrintTitleRows_Chk.Size = New System.Drawing.Size(84, 16)
        Me.PrintTitleRows_Chk.TabIndex = 0
        Me.PrintTitleRows_Chk.Text = "顶端标题行"
        Me.PrintTitleRows_Chk.UseVisualStyleBackColor = True
        '
        'PrintArea_Chk
        '
        Me.PrintArea_Chk.AutoSize = True
        Me.PrintArea_Chk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrintArea_Chk.Location = New System.Drawing.Point(17, 20)
        Me.PrintArea_Chk.Name = "PrintArea_Chk"
        Me.PrintArea_Chk.Size = New System.Drawing.Size(72, 16)
        Me.PrintArea_Chk.TabIndex = 0
        Me.PrintArea_Chk.Text = "打印区域"
        Me.PrintArea_Chk.UseVisualStyleBackColor = True
        '
        'BookList_Com
        '
        Me.BookList_Com.FormattingEnabled = True
        Me.BookList_Com.Location = New System.Drawing.Point(53, 17)
        Me.BookList_Com.Name = "BookList_Com"
        Me.BookList_Com.Size = New System.Drawing.Size(221, 20)
        Me.BookList_Com.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "工作薄"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.SelectAll_Chk)
        Me.GroupBox5.Controls.Add(Me.Sht_ListView)
        Me.GroupBox5.Controls.Add(Me.BookList_Com)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Location = New System.Drawing.Point(440, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(280, 324)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "当前表格页面设置应用到"
        '
        'SelectAll_Chk
        '
        Me.SelectAll_Chk.AutoSize = True
        Me.SelectAll_Chk.Location = New System.Drawing.Point(216, 49)
        Me.SelectAll_Chk.Name = "SelectAll_Chk"
        Me.SelectAll_Chk.Size = New System.Drawing.Size(48, 16)
        Me.SelectAll_Chk.TabIndex = 4
        Me.SelectAll_Chk.Text = "全选"
        Me.SelectAll_Chk.UseVisualStyleBackColor = True
        '
        'Sht_ListView
        '
        Me.Sht_ListView.Location = New System.Drawing.Point(6, 70)
        Me.Sht_ListView.Name = "Sht_ListView"
        Me.Sht_ListView.Size = New System.Drawing.Size(268, 248)
        Me.Sht_ListView.TabIndex = 3
        Me.Sht_ListView.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "工作表"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(446, 354)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 44)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "开始应用"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Gray
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(612, 354)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(108, 44)
        Me.Button8.TabIndex = 15
        Me.Button8.Text = "帮助"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(14, 370)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "蓝色字体表示比较常用的项"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(280, 366)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 32)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "应用到文件夹中的表格"
        Me.ToolTip1.SetToolTip(Me.Button2, "该功能是应用到选定表格中的 所有工作表")
        Me.Button2.UseVisualStyleBackColor = True
        '
        '应用页面设置到其他表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(732, 403)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "应用页面设置到其他表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "应用页面设置到其他表"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PaperSize_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Zoom_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Orientation_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintQuality_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents FirstPageNumber_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents FooterMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents CenterVertically_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents CenterHorizontally_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents HeaderMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents BottomMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents TopMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents RightMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents LeftMargin_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents OddAndEvenPagesHeaderFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents AlignMarginsHeaderFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents ScaleWithDocHeaderFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents DifferentFirstPageHeaderFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents RightFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents CenterFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents RightHeader_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents LeftFooter_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents CenterHeader_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents LeftHeader_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PrintErrors_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintComments_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Order_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintHeadings_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Draft_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents BlackAndWhite_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintTitleColumns_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintGridlines_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintTitleRows_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PrintArea_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents BookList_Com As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Sht_ListView As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents SelectAll_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnsWidth_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
