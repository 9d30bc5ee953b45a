<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

    Private FX_Type As Short = 0
    Private FX_Ci As Short = 0

    Dim ini_FX As Boolean = False
    Dim FX_Seting As Boolean = False

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(True) comes from an explicit Dispose call and Dispose(False) from finalization;
        ' only the first releases the component container.
        Try
            ' InitializeComponent never assigns components, so it stays Nothing and this check is
            ' what keeps Dispose from throwing a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still disposed if disposing the component
            ' container throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FXForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Pan2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TraY = New System.Windows.Forms.NumericUpDown()
        Me.TraX = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Lab3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lab2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lab1 = New System.Windows.Forms.Label()
        Me.Radi3 = New System.Windows.Forms.RadioButton()
        Me.Radi2 = New System.Windows.Forms.RadioButton()
        Me.Radi1 = New System.Windows.Forms.RadioButton()
        Me.Pi1 = New System.Windows.Forms.PictureBox()
        Me.Pan1 = New System.Windows.Forms.Panel()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Pic7 = New System.Windows.Forms.PictureBox()
        Me.Ra7 = New System.Windows.Forms.RadioButton()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Ra3 = New System.Windows.Forms.RadioButton()
        Me.Pic6 = New System.Windows.Forms.PictureBox()
        Me.Ra6 = New System.Windows.Forms.RadioButton()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Ra2 = New System.Windows.Forms.RadioButton()
        Me.Ra1 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Pan2.SuspendLayout()
        CType(Me.TraY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TraX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Pi1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan1.SuspendLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(110, 263)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "步骤"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2.分区的设置"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1.分区的选择"
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Pan2)
        Me.GroupBox2.Controls.Add(Me.Pan1)
        Me.GroupBox2.Location = New System.Drawing.Point(122, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(687, 221)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "分区的选择"
        'Pan2
        Me.Pan2.Controls.Add(Me.Label4)
        Me.Pan2.Controls.Add(Me.Label3)
        Me.Pan2.Controls.Add(Me.TraY)
        Me.Pan2.Controls.Add(Me.TraX)
        Me.Pan2.Controls.Add(Me.GroupBox3)
        Me.Pan2.Controls.Add(Me.Pi1)
        Me.Pan2.Location = New System.Drawing.Point(341, 15)
        Me.Pan2.Name = "Pan2"
        Me.Pan2.Size = New System.Drawing.Size(340, 200)
        Me.Pan2.TabIndex = 6
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(257, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 14)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Y:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(257, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "X:"
        'TraY
        Me.TraY.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TraY.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.TraY.Location = New System.Drawing.Point(284, 136)
        Me.TraY.Name = "TraY"
        Me.TraY.ReadOnly = True
        Me.TraY.Size = New System.Drawing.Size(46, 23)
        Me.TraY.TabIndex = 3
        'TraX
        Me.TraX.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TraX.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.TraX.Location = New System.Drawing.Point(281, 99)
        Me.TraX.Name = "TraX"
        Me.TraX.ReadOnly = True
        Me.TraX.Size = New System.Drawing.Size(49, 23)
        Me.TraX.TabIndex = 2
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.Radi3)
        Me.GroupBox3.Controls.Add(Me.Radi2)
        Me.GroupBox3.Controls.Add(Me.Radi1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 76)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 95)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        'Panel3
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Lab3)
        Me.Panel3.Location = New System.Drawing.Point(83, 64)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(140, 22)
        Me.Panel3.TabIndex = 5
        'Lab3
        Me.Lab3.AutoSize = True
        Me.Lab3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab3.Location = New System.Drawing.Point(6, 4)
        Me.Lab3.Name = "Lab3"
        Me.Lab3.Size = New System.Drawing.Size(77, 14)
        Me.Lab3.TabIndex = 1
        Me.Lab3.Text = "X:32 ,Y:16"
        'Panel2
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Lab2)
        Me.Panel2.Location = New System.Drawing.Point(83, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(140, 22)
        Me.Panel2.TabIndex = 4
        'Lab2
        Me.Lab2.AutoSize = True
        Me.Lab2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab2.Location = New System.Drawing.Point(6, 3)
        Me.Lab2.Name = "Lab2"
        Me.Lab2.Size = New System.Drawing.Size(77, 14)
        Me.Lab2.TabIndex = 1
        Me.Lab2.Text = "X:32 ,Y:16"
        'Panel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Lab1)
        Me.Panel1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel1.Location = New System.Drawing.Point(83, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 22)
        Me.Panel1.TabIndex = 3
        'Lab1
        Me.Lab1.AutoSize = True
        Me.Lab1.Location = New System.Drawing.Point(6, 4)
        Me.Lab1.Name = "Lab1"
        Me.Lab1.Size = New System.Drawing.Size(77, 14)
        Me.Lab1.TabIndex = 0
        Me.Lab1.Text = "X:32 ,Y:16"
        'Radi3
        Me.Radi3.AutoSize = True
        Me.Radi3.Location = New System.Drawing.Point(13, 68)
        Me.Radi3.Name = "Radi3"
        Me.Radi3.Size = New System.Drawing.Size(65, 16)
        Me.Radi3.TabIndex = 2
        Me.Radi3.TabStop = True
        Me.Radi3.Text = "分区 Ⅲ"
        Me.Radi3.UseVisualStyleBackColor = True
        'Radi2
        Me.Radi2.AutoSize = True
        Me.Radi2.Location = New System.Drawing.Point(13, 42)
        Me.Radi2.Name = "Radi2"
        Me.Radi2.Size = New System.Drawing.Size(65, 16)
        Me.Radi2.TabIndex = 1
        Me.Radi2.TabStop = True
        Me.Radi2.Text = "分区 Ⅱ"
        Me.Radi2.UseVisualStyleBackColor = True
        'Radi1
        Me.Radi1.AutoSize = True
        Me.Radi1.Location = New System.Drawing.Point(13, 15)
        Me.Radi1.Name = "Radi1"
        Me.Radi1.Size = New System.Drawing.Size(65, 16)
        Me.Radi1.TabIndex = 0
        Me.Radi1.TabStop = True
        Me.Radi1.Text = "分区 Ⅰ"
        Me.Radi1.UseVisualStyleBackColor = True
        'Pi1
        Me.Pi1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pi1.Location = New System.Drawing.Point(8, 29)
        Me.Pi1.Name = "Pi1"
        Me.Pi1.Size = New System.Drawing.Size(326, 36)
        Me.Pi1.TabIndex = 0
        Me.Pi1.TabStop = False
        'Pan1
        Me.Pan1.Controls.Add(Me.Pic1)
        Me.Pan1.Controls.Add(Me.Pic7)
        Me.Pan1.Controls.Add(Me.Ra7)
        Me.Pan1.Controls.Add(Me.Pic3)
        Me.Pan1.Controls.Add(Me.Ra3)
        Me.Pan1.Controls.Add(Me.Pic6)
        Me.Pan1.Controls.Add(Me.Ra6)
        Me.Pan1.Controls.Add(Me.Pic2)
        Me.Pan1.Controls.Add(Me.Ra2)
        Me.Pan1.Controls.Add(Me.Ra1)
        Me.Pan1.Location = New System.Drawing.Point(15, 15)
        Me.Pan1.Name = "Pan1"
        Me.Pan1.Size = New System.Drawing.Size(320, 200)
        Me.Pan1.TabIndex = 0
        'Pic1
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1.Image = CType(resources.GetObject("Pic1.Image"), System.Drawing.Image)
        Me.Pic1.Location = New System.Drawing.Point(44, 8)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(104, 38)
        Me.Pic1.TabIndex = 28
        Me.Pic1.TabStop = False
        'Pic7
        Me.Pic7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic7.Image = CType(resources.GetObject("Pic7.Image"), System.Drawing.Image)
        Me.Pic7.Location = New System.Drawing.Point(208, 106)
        Me.Pic7.Name = "Pic7"
        Me.Pic7.Size = New System.Drawing.Size(104, 38)
        Me.Pic7.TabIndex = 27
        Me.Pic7.TabStop = False
        'Ra7
        Me.Ra7.AutoSize = True
        Me.Ra7.Location = New System.Drawing.Point(172, 117)
        Me.Ra7.Name = "Ra7"
        Me.Ra7.Size = New System.Drawing.Size(35, 16)
        Me.Ra7.TabIndex = 26
        Me.Ra7.TabStop = True
        Me.Ra7.Text = "7."
        Me.Ra7.UseVisualStyleBackColor = True
        'Pic3
        Me.Pic3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic3.Image = CType(resources.GetObject("Pic3.Image"), System.Drawing.Image)
        Me.Pic3.Location = New System.Drawing.Point(208, 57)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(104, 38)
        Me.Pic3.TabIndex = 23
        Me.Pic3.TabStop = False
        'Ra3
        Me.Ra3.AutoSize = True
        Me.Ra3.Location = New System.Drawing.Point(172, 66)
        Me.Ra3.Name = "Ra3"
        Me.Ra3.Size = New System.Drawing.Size(35, 16)
        Me.Ra3.TabIndex = 22
        Me.Ra3.TabStop = True
        Me.Ra3.Text = "3."
        Me.Ra3.UseVisualStyleBackColor = True
        'Pic6
        Me.Pic6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic6.Image = CType(resources.GetObject("Pic6.Image"), System.Drawing.Image)
        Me.Pic6.Location = New System.Drawing.Point(44, 106)
        Me.Pic6.Name = "Pic6"
        Me.Pic6.Size = New System.Drawing.Size(104, 38)
        Me.Pic6.TabIndex = 21
        Me.Pic6.TabStop = False
        'Ra6
        Me.Ra6.AutoSize = True
        Me.Ra6.Location = New System.Drawing.Point(8, 117)
        Me.Ra6.Name = "Ra6"
        Me.Ra6.Size = New System.Drawing.Size(35, 16)
        Me.Ra6.TabIndex = 20
        Me.Ra6.TabStop = True
        Me.Ra6.Text = "6."
        Me.Ra6.UseVisualStyleBackColor = True
        'Pic2
        Me.Pic2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2.Image = CType(resources.GetObject("Pic2.Image"), System.Drawing.Image)
        Me.Pic2.Location = New System.Drawing.Point(44, 57)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.Pic2.Size = New System.Drawing.Size(104, 38)
        Me.Pic2.TabIndex = 17
        Me.Pic2.TabStop = False
        'Ra2
        Me.Ra2.AutoSize = True
        Me.Ra2.Location = New System.Drawing.Point(8, 66)
        Me.Ra2.Name = "Ra2"
        Me.Ra2.Size = New System.Drawing.Size(35, 16)
        Me.Ra2.TabIndex = 16
        Me.Ra2.TabStop = True
        Me.Ra2.Text = "2."
        Me.Ra2.UseVisualStyleBackColor = True
        'Ra1
        Me.Ra1.AutoSize = True
        Me.Ra1.Location = New System.Drawing.Point(8, 23)
        Me.Ra1.Name = "Ra1"
        Me.Ra1.Size = New System.Drawing.Size(35, 16)
        Me.Ra1.TabIndex = 15
        Me.Ra1.TabStop = True
        Me.Ra1.Text = "1."
        Me.Ra1.UseVisualStyleBackColor = True
        'Button1
        Me.Button1.Location = New System.Drawing.Point(157, 234)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 27)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "<<上一步"
        Me.Button1.UseVisualStyleBackColor = True
        'Button2
        Me.Button2.Location = New System.Drawing.Point(271, 235)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 26)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "下一步>>"
        Me.Button2.UseVisualStyleBackColor = True
        'Button3
        Me.Button3.Location = New System.Drawing.Point(382, 234)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(68, 27)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Cancel"
        Me.Button3.UseVisualStyleBackColor = True
        'FXForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(819, 285)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FXForm"
        Me.ShowInTaskbar = False
        Me.Text = "Panel"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Pan2.ResumeLayout(False)
        Me.Pan2.PerformLayout()
        CType(Me.TraY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TraX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Pi1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan1.ResumeLayout(False)
        Me.Pan1.PerformLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' GroupBox1 holds the two step labels; Label2 starts disabled while Label1 stays enabled.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Pan1 (x 15, width 320) and Pan2 (x 341, width 340) sit side by side in this 687-wide box
    ''' without overlap: 15+320=335 is below 341, and 341+340=681 is below 687.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The three buttons are added straight to the form, outside both group boxes.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Pan2 As System.Windows.Forms.Panel
    Friend WithEvents Pi1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radi1 to Radi3 sit in GroupBox3, and Ra1 to Ra7 sit in Pan1, so each set is its own
    ''' exclusive radio group.
    ''' </summary>
    Friend WithEvents Radi1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radi3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radi2 As System.Windows.Forms.RadioButton
    Friend WithEvents Pan1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each Pic image is read from the form's resources under a key made from the control name,
    ''' such as "Pic1.Image", so renaming a control also needs that key renamed.
    ''' </summary>
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic7 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each Ra button shares a row with the Pic of the same number; Ra7 at y 117 falls inside Pic7,
    ''' which spans y 106 to 144.
    ''' </summary>
    Friend WithEvents Ra7 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra3 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic6 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra6 As System.Windows.Forms.RadioButton
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Ra2 As System.Windows.Forms.RadioButton
    Friend WithEvents Ra1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Panel1 to Panel3 are bordered frames at y 11, 38 and 64, one beside each of Radi1 to Radi3,
    ''' each holding the Lab of the same number.
    ''' </summary>
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lab3 As System.Windows.Forms.Label
    Friend WithEvents Lab2 As System.Windows.Forms.Label
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    ''' <summary>
    ''' TraX and TraY are ReadOnly, so the user can change them only with the spin buttons, in steps
    ''' of 8. Maximum stays at the default 100, so stepping up from 96 clamps to 100, not 104.
    ''' </summary>
    Friend WithEvents TraX As System.Windows.Forms.NumericUpDown
    Friend WithEvents TraY As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
