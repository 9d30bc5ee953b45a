<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RTFForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RTFForm))
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChSF1 = New System.Windows.Forms.CheckBox
        Me.RadS1 = New System.Windows.Forms.RadioButton
        Me.RadD1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Color1 = New System.Windows.Forms.ComboBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.Font1 = New System.Windows.Forms.ToolStripComboBox
        Me.FontSize1 = New System.Windows.Forms.ToolStripComboBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Bfont1 = New System.Windows.Forms.ToolStripButton
        Me.Ifont1 = New System.Windows.Forms.ToolStripButton
        Me.Ufont1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.LeftText1 = New System.Windows.Forms.ToolStripButton
        Me.ComeText1 = New System.Windows.Forms.ToolStripButton
        Me.RiText1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripSeparator
        Me.HieText = New System.Windows.Forms.ToolStripLabel
        Me.ToolSXX1 = New System.Windows.Forms.ToolStripComboBox
        Me.YButton2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolSYY1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Ycolor = New System.Windows.Forms.ImageList(Me.components)
        Me.Ric2 = New System.Windows.Forms.RichTextBox
        Me.RTYL1 = New System.Windows.Forms.RichTextBox
        Me.RGBImage = New System.Windows.Forms.ImageList(Me.components)
        Me.GB1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.PictureBox1)
        Me.GB1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GB1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB1.Location = New System.Drawing.Point(36, 1)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(445, 50)
        Me.GB1.TabIndex = 0
        Me.GB1.TabStop = False
        Me.GB1.Text = "预览"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(53, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(322, 34)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChSF1)
        Me.GroupBox2.Controls.Add(Me.RadS1)
        Me.GroupBox2.Controls.Add(Me.RadD1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Color1)
        Me.GroupBox2.Controls.Add(Me.ToolStrip2)
        Me.GroupBox2.Controls.Add(Me.RichTextBox1)
        Me.GroupBox2.Controls.Add(Me.ToolStrip1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 51)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(511, 255)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'ChSF1
        '
        Me.ChSF1.Location = New System.Drawing.Point(292, 41)
        Me.ChSF1.Name = "ChSF1"
        Me.ChSF1.Size = New System.Drawing.Size(70, 20)
        Me.ChSF1.TabIndex = 9
        Me.ChSF1.Text = "竖立"
        Me.ChSF1.UseVisualStyleBackColor = True
        '
        'RadS1
        '
        Me.RadS1.Location = New System.Drawing.Point(424, 16)
        Me.RadS1.Name = "RadS1"
        Me.RadS1.Size = New System.Drawing.Size(81, 19)
        Me.RadS1.TabIndex = 7
        Me.RadS1.TabStop = True
        Me.RadS1.Text = "多行模式"
        Me.RadS1.UseVisualStyleBackColor = True
        '
        'RadD1
        '
        Me.RadD1.Location = New System.Drawing.Point(343, 16)
        Me.RadD1.Name = "RadD1"
        Me.RadD1.Size = New System.Drawing.Size(82, 19)
        Me.RadD1.TabIndex = 6
        Me.RadD1.TabStop = True
        Me.RadD1.Text = "单行模式"
        Me.RadD1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.PowderBlue
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(368, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "总计:190个字符(最多400个)"
        '
        'Color1
        '
        Me.Color1.BackColor = System.Drawing.SystemColors.Window
        Me.Color1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Color1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Color1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Color1.FormattingEnabled = True
        Me.Color1.Location = New System.Drawing.Point(234, 40)
        Me.Color1.MaxDropDownItems = 12
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(52, 22)
        Me.Color1.TabIndex = 4
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Font1, Me.FontSize1})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 39)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip2.Size = New System.Drawing.Size(505, 25)
        Me.ToolStrip2.TabIndex = 3
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Font1
        '
        Me.Font1.AutoSize = False
        Me.Font1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Font1.DropDownWidth = 125
        Me.Font1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Font1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Font1.Margin = New System.Windows.Forms.Padding(4, 0, 3, 0)
        Me.Font1.MaxDropDownItems = 12
        Me.Font1.Name = "Font1"
        Me.Font1.Size = New System.Drawing.Size(170, 23)
        '
        'FontSize1
        '
        Me.FontSize1.AutoSize = False
        Me.FontSize1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontSize1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FontSize1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontSize1.MaxDropDownItems = 15
        Me.FontSize1.Name = "FontSize1"
        Me.FontSize1.Size = New System.Drawing.Size(40, 23)
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.WindowText
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Yellow
        Me.RichTextBox1.HideSelection = False
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 64)
        Me.RichTextBox1.MaxLength = 400
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(505, 187)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Bfont1, Me.Ifont1, Me.Ufont1, Me.ToolStripSeparator3, Me.LeftText1, Me.ComeText1, Me.RiText1, Me.ToolStripButton5, Me.HieText, Me.ToolSXX1, Me.YButton2, Me.ToolSYY1, Me.ToolStripSeparator1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 14)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(505, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Bfont1
        '
        Me.Bfont1.BackColor = System.Drawing.Color.SteelBlue
        Me.Bfont1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Bfont1.Image = CType(resources.GetObject("Bfont1.Image"), System.Drawing.Image)
        Me.Bfont1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Bfont1.Name = "Bfont1"
        Me.Bfont1.Size = New System.Drawing.Size(23, 22)
        Me.Bfont1.Text = "打开(&O)"
        '
        'Ifont1
        '
        Me.Ifont1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Ifont1.Image = CType(resources.GetObject("Ifont1.Image"), System.Drawing.Image)
        Me.Ifont1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Ifont1.Name = "Ifont1"
        Me.Ifont1.Size = New System.Drawing.Size(23, 22)
        Me.Ifont1.Text = "保存(&S)"
        '
        'Ufont1
        '
        Me.Ufont1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Ufont1.Image = CType(resources.GetObject("Ufont1.Image"), System.Drawing.Image)
        Me.Ufont1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Ufont1.Name = "Ufont1"
        Me.Ufont1.Size = New System.Drawing.Size(23, 22)
        Me.Ufont1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'LeftText1
        '
        Me.LeftText1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LeftText1.Image = CType(resources.GetObject("LeftText1.Image"), System.Drawing.Image)
        Me.LeftText1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LeftText1.Name = "LeftText1"
        Me.LeftText1.Size = New System.Drawing.Size(23, 22)
        Me.LeftText1.Text = "ToolStripButton3"
        '
        'ComeText1
        '
        Me.ComeText1.BackColor = System.Drawing.Color.Transparent
        Me.ComeText1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ComeText1.Image = CType(resources.GetObject("ComeText1.Image"), System.Drawing.Image)
        Me.ComeText1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ComeText1.Name = "ComeText1"
        Me.ComeText1.Size = New System.Drawing.Size(23, 22)
        Me.ComeText1.Text = "ToolStripButton2"
        '
        'RiText1
        '
        Me.RiText1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RiText1.Image = CType(resources.GetObject("RiText1.Image"), System.Drawing.Image)
        Me.RiText1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RiText1.Name = "RiText1"
        Me.RiText1.Size = New System.Drawing.Size(23, 22)
        Me.RiText1.Text = "ToolStripButton4"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(6, 25)
        '
        'HieText
        '
        Me.HieText.AutoSize = False
        Me.HieText.AutoToolTip = True
        Me.HieText.BackColor = System.Drawing.SystemColors.Control
        Me.HieText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HieText.Image = CType(resources.GetObject("HieText.Image"), System.Drawing.Image)
        Me.HieText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HieText.Name = "HieText"
        Me.HieText.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.HieText.Size = New System.Drawing.Size(40, 22)
        Me.HieText.Text = "X偏:"
        '
        'ToolSXX1
        '
        Me.ToolSXX1.AutoSize = False
        Me.ToolSXX1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolSXX1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolSXX1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolSXX1.MaxDropDownItems = 12
        Me.ToolSXX1.Name = "ToolSXX1"
        Me.ToolSXX1.Size = New System.Drawing.Size(45, 23)
        '
        'YButton2
        '
        Me.YButton2.AutoSize = False
        Me.YButton2.AutoToolTip = True
        Me.YButton2.BackColor = System.Drawing.SystemColors.Control
        Me.YButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.YButton2.Image = CType(resources.GetObject("YButton2.Image"), System.Drawing.Image)
        Me.YButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.YButton2.Name = "YButton2"
        Me.YButton2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.YButton2.Size = New System.Drawing.Size(40, 22)
        Me.YButton2.Text = "Y偏:"
        '
        'ToolSYY1
        '
        Me.ToolSYY1.AutoSize = False
        Me.ToolSYY1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolSYY1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolSYY1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolSYY1.MaxDropDownItems = 14
        Me.ToolSYY1.Name = "ToolSYY1"
        Me.ToolSYY1.Size = New System.Drawing.Size(45, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.Location = New System.Drawing.Point(126, 312)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 22)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button2.Location = New System.Drawing.Point(331, 312)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(68, 22)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Ycolor
        '
        Me.Ycolor.ImageStream = CType(resources.GetObject("Ycolor.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Ycolor.TransparentColor = System.Drawing.Color.Transparent
        Me.Ycolor.Images.SetKeyName(0, "Y1.bmp")
        Me.Ycolor.Images.SetKeyName(1, "R1.bmp")
        Me.Ycolor.Images.SetKeyName(2, "G1.bmp")
        '
        'Ric2
        '
        Me.Ric2.BackColor = System.Drawing.SystemColors.MenuText
        Me.Ric2.DetectUrls = False
        Me.Ric2.Location = New System.Drawing.Point(3, 308)
        Me.Ric2.Name = "Ric2"
        Me.Ric2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Ric2.Size = New System.Drawing.Size(106, 28)
        Me.Ric2.TabIndex = 4
        Me.Ric2.Text = ""
        Me.Ric2.Visible = False
        Me.Ric2.WordWrap = False
        '
        'RTYL1
        '
        Me.RTYL1.BackColor = System.Drawing.SystemColors.MenuText
        Me.RTYL1.DetectUrls = False
        Me.RTYL1.Location = New System.Drawing.Point(400, 308)
        Me.RTYL1.Multiline = False
        Me.RTYL1.Name = "RTYL1"
        Me.RTYL1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTYL1.Size = New System.Drawing.Size(106, 28)
        Me.RTYL1.TabIndex = 6
        Me.RTYL1.Text = ""
        Me.RTYL1.Visible = False
        '
        'RGBImage
        '
        Me.RGBImage.ImageStream = CType(resources.GetObject("RGBImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.RGBImage.TransparentColor = System.Drawing.Color.Transparent
        Me.RGBImage.Images.SetKeyName(0, "RGB.bmp")
        Me.RGBImage.Images.SetKeyName(1, "R.bmp")
        Me.RGBImage.Images.SetKeyName(2, "G.bmp")
        Me.RGBImage.Images.SetKeyName(3, "RG.bmp")
        Me.RGBImage.Images.SetKeyName(4, "B.bmp")
        Me.RGBImage.Images.SetKeyName(5, "RB.bmp")
        Me.RGBImage.Images.SetKeyName(6, "GB.bmp")
        '
        'RTFForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(517, 342)
        Me.Controls.Add(Me.RTYL1)
        Me.Controls.Add(Me.Ric2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RTFForm"
        Me.ShowInTaskbar = False
        Me.Text = "RTF"
        Me.GB1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Bfont1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ufont1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LeftText1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComeText1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RiText1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ycolor As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Font1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FontSize1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Color1 As System.Windows.Forms.ComboBox
    Friend WithEvents HieText As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolSXX1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents YButton2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Ric2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Ifont1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSYY1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents RadD1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadS1 As System.Windows.Forms.RadioButton
    Friend WithEvents RTYL1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RGBImage As System.Windows.Forms.ImageList
    Friend WithEvents ChSF1 As System.Windows.Forms.CheckBox
End Class
