Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MeS1 = New System.Windows.Forms.MenuStrip()
        Me.FileTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolT = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageT = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTOOLS4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.Top1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.led_id = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.led_pag = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.StS1 = New System.Windows.Forms.StatusStrip()
        Me.Type1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ZktextTool = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Jindu1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Ac_f = New System.Windows.Forms.ImageList(Me.components)
        Me.Ac_f1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Tool1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Tool5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel21 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel22 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel23 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel24 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel25 = New System.Windows.Forms.ToolStripLabel()
        Me.Tool4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel16 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel17 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel18 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel19 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel20 = New System.Windows.Forms.ToolStripLabel()
        Me.Tool3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel13 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel14 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel15 = New System.Windows.Forms.ToolStripLabel()
        Me.Tool2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel()
        Me.La5 = New System.Windows.Forms.Label()
        Me.La4 = New System.Windows.Forms.Label()
        Me.La3 = New System.Windows.Forms.Label()
        Me.La2 = New System.Windows.Forms.Label()
        Me.La1 = New System.Windows.Forms.Label()
        Me.CTA1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CTR1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CTS1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.S7Other = New System.Windows.Forms.ToolStripComboBox()
        Me.CTT1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OtherT1 = New System.Windows.Forms.ToolStripComboBox()
        Me.SysI = New System.Windows.Forms.ImageList(Me.components)
        Me.RTF1 = New System.Windows.Forms.RichTextBox()
        Me.SysA = New System.Windows.Forms.ImageList(Me.components)
        Me.SysS = New System.Windows.Forms.ImageList(Me.components)
        Me.SysT = New System.Windows.Forms.ImageList(Me.components)
        Me.ComSP1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CEM1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RTF_FX1 = New System.Windows.Forms.RichTextBox()
        Me.RTF_FX2 = New System.Windows.Forms.RichTextBox()
        Me.RTF_FX3 = New System.Windows.Forms.RichTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PilText = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CTF1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SysF = New System.Windows.Forms.ImageList(Me.components)
        Me.Ri1 = New System.Windows.Forms.RichTextBox()
        Me.RTYL2 = New System.Windows.Forms.RichTextBox()
        Me.SendRTF = New System.Windows.Forms.RichTextBox()
        Me.ActPil1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripLabel()
        Me.TR1 = New System.Windows.Forms.ToolStripButton()
        Me.TR2 = New System.Windows.Forms.ToolStripButton()
        Me.TR3 = New System.Windows.Forms.ToolStripButton()
        Me.TR4 = New System.Windows.Forms.ToolStripButton()
        Me.TR5 = New System.Windows.Forms.ToolStripButton()
        Me.Pic53 = New System.Windows.Forms.PictureBox()
        Me.Pic52 = New System.Windows.Forms.PictureBox()
        Me.Pic51 = New System.Windows.Forms.PictureBox()
        Me.Pic43 = New System.Windows.Forms.PictureBox()
        Me.Pic42 = New System.Windows.Forms.PictureBox()
        Me.Pic41 = New System.Windows.Forms.PictureBox()
        Me.Pic33 = New System.Windows.Forms.PictureBox()
        Me.Pic32 = New System.Windows.Forms.PictureBox()
        Me.Pic31 = New System.Windows.Forms.PictureBox()
        Me.Pic23 = New System.Windows.Forms.PictureBox()
        Me.Pic22 = New System.Windows.Forms.PictureBox()
        Me.Pic21 = New System.Windows.Forms.PictureBox()
        Me.Pic13 = New System.Windows.Forms.PictureBox()
        Me.Pic12 = New System.Windows.Forms.PictureBox()
        Me.Pic11 = New System.Windows.Forms.PictureBox()
        Me.TZ1 = New System.Windows.Forms.ToolStripButton()
        Me.TZ2 = New System.Windows.Forms.ToolStripButton()
        Me.TZ3 = New System.Windows.Forms.ToolStripButton()
        Me.TZ4 = New System.Windows.Forms.ToolStripButton()
        Me.TZ5 = New System.Windows.Forms.ToolStripButton()
        Me.TT1 = New System.Windows.Forms.ToolStripButton()
        Me.TT2 = New System.Windows.Forms.ToolStripButton()
        Me.TT3 = New System.Windows.Forms.ToolStripButton()
        Me.TT4 = New System.Windows.Forms.ToolStripButton()
        Me.TT5 = New System.Windows.Forms.ToolStripButton()
        Me.TS1 = New System.Windows.Forms.ToolStripButton()
        Me.TS2 = New System.Windows.Forms.ToolStripButton()
        Me.TS3 = New System.Windows.Forms.ToolStripButton()
        Me.TS4 = New System.Windows.Forms.ToolStripButton()
        Me.TS5 = New System.Windows.Forms.ToolStripButton()
        Me.TA1 = New System.Windows.Forms.ToolStripButton()
        Me.TA2 = New System.Windows.Forms.ToolStripButton()
        Me.TA3 = New System.Windows.Forms.ToolStripButton()
        Me.TA4 = New System.Windows.Forms.ToolStripButton()
        Me.TA5 = New System.Windows.Forms.ToolStripButton()
        Me.Pic5 = New System.Windows.Forms.PictureBox()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Pic4 = New System.Windows.Forms.PictureBox()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.ComTool1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FindLEDTool = New System.Windows.Forms.ToolStripButton()
        Me.PingID = New System.Windows.Forms.ToolStripLabel()
        Me.TPage1 = New System.Windows.Forms.ToolStripButton()
        Me.TPage2 = New System.Windows.Forms.ToolStripButton()
        Me.SendLEDTool = New System.Windows.Forms.ToolStripButton()
        Me.Exit2 = New System.Windows.Forms.ToolStripButton()
        Me.NewFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.asSaveFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Exte1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolS2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.STYL2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.STYL3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.STYL4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.STYL1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendledTool2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YDTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZKTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FGTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QTTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AT19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WRTF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PICTool1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GIFTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelTool4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.S1Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.S2Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.S3Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.S4Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.S5Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.S6Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST1Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST2Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST3Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST4Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST5Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ST6Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolNew1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetTool1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Del1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.F1Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F2Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F3Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F4Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F5Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F6Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.F7Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeS1.SuspendLayout()
        Me.Top1.SuspendLayout()
        Me.StS1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Tool1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Tool5.SuspendLayout()
        Me.Tool4.SuspendLayout()
        Me.Tool3.SuspendLayout()
        Me.Tool2.SuspendLayout()
        Me.CTA1.SuspendLayout()
        Me.CTR1.SuspendLayout()
        Me.CTS1.SuspendLayout()
        Me.CTT1.SuspendLayout()
        Me.CEM1.SuspendLayout()
        Me.CTF1.SuspendLayout()
        CType(Me.ActPil1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MeS1
        '
        Me.MeS1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileTool, Me.SetTool, Me.ToolT, Me.LanguageT, Me.HelpTool})
        Me.MeS1.Location = New System.Drawing.Point(0, 0)
        Me.MeS1.Name = "MeS1"
        Me.MeS1.Size = New System.Drawing.Size(619, 24)
        Me.MeS1.TabIndex = 0
        Me.MeS1.Text = "MenuStrip1"
        '
        'FileTool
        '
        Me.FileTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFile1, Me.OpenFile1, Me.SaveFile1, Me.asSaveFile1, Me.ToolStripSeparator1, Me.Exte1})
        Me.FileTool.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileTool.Name = "FileTool"
        Me.FileTool.Size = New System.Drawing.Size(58, 20)
        Me.FileTool.Text = "文件(&F)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(154, 6)
        '
        'SetTool
        '
        Me.SetTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolS2})
        Me.SetTool.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetTool.Name = "SetTool"
        Me.SetTool.Size = New System.Drawing.Size(59, 20)
        Me.SetTool.Text = "设置(&S)"
        '
        'ToolT
        '
        Me.ToolT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendledTool2})
        Me.ToolT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolT.Name = "ToolT"
        Me.ToolT.Size = New System.Drawing.Size(58, 20)
        Me.ToolT.Text = "工具(&T)"
        '
        'LanguageT
        '
        Me.LanguageT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LTOOLS0, Me.LTOOLS1, Me.LTOOLS2, Me.LTOOLS3, Me.LTOOLS4})
        Me.LanguageT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LanguageT.Name = "LanguageT"
        Me.LanguageT.Size = New System.Drawing.Size(58, 20)
        Me.LanguageT.Text = "语言(&L)"
        '
        'LTOOLS0
        '
        Me.LTOOLS0.Name = "LTOOLS0"
        Me.LTOOLS0.Size = New System.Drawing.Size(148, 22)
        Me.LTOOLS0.Text = "自动选择(&A)"
        '
        'LTOOLS1
        '
        Me.LTOOLS1.Name = "LTOOLS1"
        Me.LTOOLS1.Size = New System.Drawing.Size(148, 22)
        Me.LTOOLS1.Text = "英文(&English)"
        '
        'LTOOLS2
        '
        Me.LTOOLS2.Name = "LTOOLS2"
        Me.LTOOLS2.Size = New System.Drawing.Size(148, 22)
        Me.LTOOLS2.Text = "简体中文(&C)"
        '
        'LTOOLS3
        '
        Me.LTOOLS3.Name = "LTOOLS3"
        Me.LTOOLS3.Size = New System.Drawing.Size(148, 22)
        Me.LTOOLS3.Text = "繁体中文(&T)"
        '
        'LTOOLS4
        '
        Me.LTOOLS4.Name = "LTOOLS4"
        Me.LTOOLS4.Size = New System.Drawing.Size(148, 22)
        Me.LTOOLS4.Text = "Korean"
        '
        'HelpTool
        '
        Me.HelpTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutTool})
        Me.HelpTool.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpTool.Name = "HelpTool"
        Me.HelpTool.Size = New System.Drawing.Size(60, 20)
        Me.HelpTool.Text = "帮助(&H)"
        '
        'AboutTool
        '
        Me.AboutTool.Name = "AboutTool"
        Me.AboutTool.Size = New System.Drawing.Size(107, 22)
        Me.AboutTool.Text = "关于..."
        '
        'Top1
        '
        Me.Top1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindLEDTool, Me.ToolStripSeparator8, Me.PingID, Me.led_id, Me.ToolStripSeparator6, Me.TPage1, Me.led_pag, Me.TPage2, Me.ToolStripSeparator3, Me.SendLEDTool, Me.ToolStripSeparator4, Me.Exit2})
        Me.Top1.Location = New System.Drawing.Point(0, 24)
        Me.Top1.Name = "Top1"
        Me.Top1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.Top1.Size = New System.Drawing.Size(619, 38)
        Me.Top1.TabIndex = 1
        Me.Top1.Text = "ToolStrip1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AutoSize = False
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(10, 38)
        '
        'led_id
        '
        Me.led_id.AutoSize = False
        Me.led_id.BackColor = System.Drawing.SystemColors.WindowText
        Me.led_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.led_id.Enabled = False
        Me.led_id.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.led_id.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.led_id.ForeColor = System.Drawing.Color.Yellow
        Me.led_id.Items.AddRange(New Object() {"001"})
        Me.led_id.MaxDropDownItems = 10
        Me.led_id.Name = "led_id"
        Me.led_id.Size = New System.Drawing.Size(52, 23)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.AutoSize = False
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(10, 38)
        '
        'led_pag
        '
        Me.led_pag.AutoSize = False
        Me.led_pag.BackColor = System.Drawing.SystemColors.WindowText
        Me.led_pag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.led_pag.Enabled = False
        Me.led_pag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.led_pag.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.led_pag.ForeColor = System.Drawing.Color.Yellow
        Me.led_pag.Items.AddRange(New Object() {"01Page", "02Page", "03Page", "04Page", "05Page", "06Page", "07Page", "08Page", "09Page", "10Page", "11Page", "12Page", "13Page", "14Page", "15Page", "16Page", "17Page", "18Page", "19Page", "20Page"})
        Me.led_pag.MaxDropDownItems = 20
        Me.led_pag.Name = "led_pag"
        Me.led_pag.Size = New System.Drawing.Size(69, 23)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(10, 38)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(10, 38)
        '
        'StS1
        '
        Me.StS1.AutoSize = False
        Me.StS1.BackColor = System.Drawing.SystemColors.Control
        Me.StS1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Type1, Me.ComTool1, Me.ZktextTool, Me.Jindu1})
        Me.StS1.Location = New System.Drawing.Point(0, 420)
        Me.StS1.Name = "StS1"
        Me.StS1.Size = New System.Drawing.Size(619, 26)
        Me.StS1.TabIndex = 4
        Me.StS1.Text = "StatusStrip1"
        '
        'Type1
        '
        Me.Type1.AutoSize = False
        Me.Type1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Type1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Type1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type1.Name = "Type1"
        Me.Type1.Size = New System.Drawing.Size(125, 21)
        Me.Type1.Text = " Type:"
        Me.Type1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZktextTool
        '
        Me.ZktextTool.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ZktextTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZktextTool.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZktextTool.Name = "ZktextTool"
        Me.ZktextTool.Size = New System.Drawing.Size(242, 21)
        Me.ZktextTool.Spring = True
        Me.ZktextTool.Text = "状态:"
        Me.ZktextTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Jindu1
        '
        Me.Jindu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Jindu1.Maximum = 300
        Me.Jindu1.Name = "Jindu1"
        Me.Jindu1.Size = New System.Drawing.Size(150, 20)
        '
        'SerialPort1
        '
        '
        'Ac_f
        '
        Me.Ac_f.ImageStream = CType(resources.GetObject("Ac_f.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Ac_f.TransparentColor = System.Drawing.Color.Transparent
        Me.Ac_f.Images.SetKeyName(0, "67.bmp")
        Me.Ac_f.Images.SetKeyName(1, "11.bmp")
        Me.Ac_f.Images.SetKeyName(2, "19.bmp")
        Me.Ac_f.Images.SetKeyName(3, "33.bmp")
        Me.Ac_f.Images.SetKeyName(4, "69.bmp")
        Me.Ac_f.Images.SetKeyName(5, "85.bmp")
        Me.Ac_f.Images.SetKeyName(6, "71.bmp")
        Me.Ac_f.Images.SetKeyName(7, "68.bmp")
        Me.Ac_f.Images.SetKeyName(8, "86.bmp")
        Me.Ac_f.Images.SetKeyName(9, "1.bmp")
        Me.Ac_f.Images.SetKeyName(10, "2.bmp")
        Me.Ac_f.Images.SetKeyName(11, "3.bmp")
        Me.Ac_f.Images.SetKeyName(12, "4.bmp")
        Me.Ac_f.Images.SetKeyName(13, "5.bmp")
        Me.Ac_f.Images.SetKeyName(14, "6.bmp")
        Me.Ac_f.Images.SetKeyName(15, "7.bmp")
        Me.Ac_f.Images.SetKeyName(16, "8.bmp")
        Me.Ac_f.Images.SetKeyName(17, "9.bmp")
        Me.Ac_f.Images.SetKeyName(18, "10.bmp")
        Me.Ac_f.Images.SetKeyName(19, "12.bmp")
        Me.Ac_f.Images.SetKeyName(20, "13.bmp")
        Me.Ac_f.Images.SetKeyName(21, "14.bmp")
        Me.Ac_f.Images.SetKeyName(22, "15.bmp")
        Me.Ac_f.Images.SetKeyName(23, "16.bmp")
        Me.Ac_f.Images.SetKeyName(24, "17.bmp")
        Me.Ac_f.Images.SetKeyName(25, "18.bmp")
        Me.Ac_f.Images.SetKeyName(26, "20.bmp")
        Me.Ac_f.Images.SetKeyName(27, "21.bmp")
        Me.Ac_f.Images.SetKeyName(28, "22.bmp")
        Me.Ac_f.Images.SetKeyName(29, "23.bmp")
        Me.Ac_f.Images.SetKeyName(30, "24.bmp")
        Me.Ac_f.Images.SetKeyName(31, "25.bmp")
        Me.Ac_f.Images.SetKeyName(32, "26.bmp")
        Me.Ac_f.Images.SetKeyName(33, "27.bmp")
        Me.Ac_f.Images.SetKeyName(34, "28.bmp")
        Me.Ac_f.Images.SetKeyName(35, "29.bmp")
        Me.Ac_f.Images.SetKeyName(36, "30.bmp")
        Me.Ac_f.Images.SetKeyName(37, "31.bmp")
        Me.Ac_f.Images.SetKeyName(38, "32.bmp")
        Me.Ac_f.Images.SetKeyName(39, "34.bmp")
        Me.Ac_f.Images.SetKeyName(40, "35.bmp")
        Me.Ac_f.Images.SetKeyName(41, "36.bmp")
        Me.Ac_f.Images.SetKeyName(42, "37.bmp")
        Me.Ac_f.Images.SetKeyName(43, "38.bmp")
        Me.Ac_f.Images.SetKeyName(44, "39.bmp")
        Me.Ac_f.Images.SetKeyName(45, "40.bmp")
        Me.Ac_f.Images.SetKeyName(46, "41.bmp")
        Me.Ac_f.Images.SetKeyName(47, "42.bmp")
        Me.Ac_f.Images.SetKeyName(48, "43.bmp")
        Me.Ac_f.Images.SetKeyName(49, "44.bmp")
        Me.Ac_f.Images.SetKeyName(50, "45.bmp")
        Me.Ac_f.Images.SetKeyName(51, "46.bmp")
        Me.Ac_f.Images.SetKeyName(52, "47.bmp")
        Me.Ac_f.Images.SetKeyName(53, "48.bmp")
        Me.Ac_f.Images.SetKeyName(54, "49.bmp")
        Me.Ac_f.Images.SetKeyName(55, "50.bmp")
        Me.Ac_f.Images.SetKeyName(56, "51.bmp")
        Me.Ac_f.Images.SetKeyName(57, "52.bmp")
        Me.Ac_f.Images.SetKeyName(58, "53.bmp")
        Me.Ac_f.Images.SetKeyName(59, "54.bmp")
        Me.Ac_f.Images.SetKeyName(60, "55.bmp")
        Me.Ac_f.Images.SetKeyName(61, "56.bmp")
        Me.Ac_f.Images.SetKeyName(62, "57.bmp")
        Me.Ac_f.Images.SetKeyName(63, "58.bmp")
        Me.Ac_f.Images.SetKeyName(64, "59.bmp")
        Me.Ac_f.Images.SetKeyName(65, "60.bmp")
        Me.Ac_f.Images.SetKeyName(66, "61.bmp")
        Me.Ac_f.Images.SetKeyName(67, "62.bmp")
        Me.Ac_f.Images.SetKeyName(68, "63.bmp")
        Me.Ac_f.Images.SetKeyName(69, "64.bmp")
        Me.Ac_f.Images.SetKeyName(70, "65.bmp")
        Me.Ac_f.Images.SetKeyName(71, "66.bmp")
        Me.Ac_f.Images.SetKeyName(72, "70.bmp")
        Me.Ac_f.Images.SetKeyName(73, "72.bmp")
        Me.Ac_f.Images.SetKeyName(74, "73.bmp")
        Me.Ac_f.Images.SetKeyName(75, "74.bmp")
        Me.Ac_f.Images.SetKeyName(76, "75-1.bmp")
        Me.Ac_f.Images.SetKeyName(77, "76.bmp")
        Me.Ac_f.Images.SetKeyName(78, "77.bmp")
        Me.Ac_f.Images.SetKeyName(79, "78.bmp")
        Me.Ac_f.Images.SetKeyName(80, "79.bmp")
        Me.Ac_f.Images.SetKeyName(81, "80.bmp")
        Me.Ac_f.Images.SetKeyName(82, "81.bmp")
        Me.Ac_f.Images.SetKeyName(83, "82.bmp")
        Me.Ac_f.Images.SetKeyName(84, "83.bmp")
        Me.Ac_f.Images.SetKeyName(85, "84.bmp")
        Me.Ac_f.Images.SetKeyName(86, "87.bmp")
        Me.Ac_f.Images.SetKeyName(87, "88.bmp")
        Me.Ac_f.Images.SetKeyName(88, "89.bmp")
        Me.Ac_f.Images.SetKeyName(89, "90.bmp")
        Me.Ac_f.Images.SetKeyName(90, "91.bmp")
        Me.Ac_f.Images.SetKeyName(91, "92.bmp")
        Me.Ac_f.Images.SetKeyName(92, "93.bmp")
        Me.Ac_f.Images.SetKeyName(93, "94.bmp")
        Me.Ac_f.Images.SetKeyName(94, "95.bmp")
        Me.Ac_f.Images.SetKeyName(95, "96.bmp")
        Me.Ac_f.Images.SetKeyName(96, "97.bmp")
        Me.Ac_f.Images.SetKeyName(97, "98.bmp")
        Me.Ac_f.Images.SetKeyName(98, "99.bmp")
        Me.Ac_f.Images.SetKeyName(99, "100.bmp")
        Me.Ac_f.Images.SetKeyName(100, "101.bmp")
        Me.Ac_f.Images.SetKeyName(101, "102.bmp")
        Me.Ac_f.Images.SetKeyName(102, "103.bmp")
        Me.Ac_f.Images.SetKeyName(103, "104.bmp")
        Me.Ac_f.Images.SetKeyName(104, "105.bmp")
        Me.Ac_f.Images.SetKeyName(105, "106.bmp")
        Me.Ac_f.Images.SetKeyName(106, "107.bmp")
        Me.Ac_f.Images.SetKeyName(107, "108.bmp")
        Me.Ac_f.Images.SetKeyName(108, "109.bmp")
        Me.Ac_f.Images.SetKeyName(109, "110.bmp")
        Me.Ac_f.Images.SetKeyName(110, "111.bmp")
        Me.Ac_f.Images.SetKeyName(111, "112.bmp")
        Me.Ac_f.Images.SetKeyName(112, "113.bmp")
        '
        'Ac_f1
        '
        Me.Ac_f1.ImageStream = CType(resources.GetObject("Ac_f1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Ac_f1.TransparentColor = System.Drawing.Color.Transparent
        Me.Ac_f1.Images.SetKeyName(0, "67.bmp")
        Me.Ac_f1.Images.SetKeyName(1, "11.bmp")
        Me.Ac_f1.Images.SetKeyName(2, "19.bmp")
        Me.Ac_f1.Images.SetKeyName(3, "33.bmp")
        Me.Ac_f1.Images.SetKeyName(4, "69.bmp")
        Me.Ac_f1.Images.SetKeyName(5, "85.bmp")
        Me.Ac_f1.Images.SetKeyName(6, "71.bmp")
        Me.Ac_f1.Images.SetKeyName(7, "68.bmp")
        Me.Ac_f1.Images.SetKeyName(8, "86.bmp")
        Me.Ac_f1.Images.SetKeyName(9, "1.bmp")
        Me.Ac_f1.Images.SetKeyName(10, "2.bmp")
        Me.Ac_f1.Images.SetKeyName(11, "3.bmp")
        Me.Ac_f1.Images.SetKeyName(12, "4.bmp")
        Me.Ac_f1.Images.SetKeyName(13, "5.bmp")
        Me.Ac_f1.Images.SetKeyName(14, "6.bmp")
        Me.Ac_f1.Images.SetKeyName(15, "7.bmp")
        Me.Ac_f1.Images.SetKeyName(16, "8.bmp")
        Me.Ac_f1.Images.SetKeyName(17, "9.bmp")
        Me.Ac_f1.Images.SetKeyName(18, "10.bmp")
        Me.Ac_f1.Images.SetKeyName(19, "12.bmp")
        Me.Ac_f1.Images.SetKeyName(20, "13.bmp")
        Me.Ac_f1.Images.SetKeyName(21, "14.bmp")
        Me.Ac_f1.Images.SetKeyName(22, "15.bmp")
        Me.Ac_f1.Images.SetKeyName(23, "16.bmp")
        Me.Ac_f1.Images.SetKeyName(24, "17.bmp")
        Me.Ac_f1.Images.SetKeyName(25, "18.bmp")
        Me.Ac_f1.Images.SetKeyName(26, "20.bmp")
        Me.Ac_f1.Images.SetKeyName(27, "21.bmp")
        Me.Ac_f1.Images.SetKeyName(28, "22.bmp")
        Me.Ac_f1.Images.SetKeyName(29, "23.bmp")
        Me.Ac_f1.Images.SetKeyName(30, "24.bmp")
        Me.Ac_f1.Images.SetKeyName(31, "25.bmp")
        Me.Ac_f1.Images.SetKeyName(32, "26.bmp")
        Me.Ac_f1.Images.SetKeyName(33, "27.bmp")
        Me.Ac_f1.Images.SetKeyName(34, "28.bmp")
        Me.Ac_f1.Images.SetKeyName(35, "29.bmp")
        Me.Ac_f1.Images.SetKeyName(36, "30.bmp")
        Me.Ac_f1.Images.SetKeyName(37, "31.bmp")
        Me.Ac_f1.Images.SetKeyName(38, "32.bmp")
        Me.Ac_f1.Images.SetKeyName(39, "34.bmp")
        Me.Ac_f1.Images.SetKeyName(40, "35.bmp")
        Me.Ac_f1.Images.SetKeyName(41, "36.bmp")
        Me.Ac_f1.Images.SetKeyName(42, "37.bmp")
        Me.Ac_f1.Images.SetKeyName(43, "38.bmp")
        Me.Ac_f1.Images.SetKeyName(44, "39.bmp")
        Me.Ac_f1.Images.SetKeyName(45, "40.bmp")
        Me.Ac_f1.Images.SetKeyName(46, "41.bmp")
        Me.Ac_f1.Images.SetKeyName(47, "42.bmp")
        Me.Ac_f1.Images.SetKeyName(48, "43.bmp")
        Me.Ac_f1.Images.SetKeyName(49, "44.bmp")
        Me.Ac_f1.Images.SetKeyName(50, "45.bmp")
        Me.Ac_f1.Images.SetKeyName(51, "46.bmp")
        Me.Ac_f1.Images.SetKeyName(52, "47.bmp")
        Me.Ac_f1.Images.SetKeyName(53, "48.bmp")
        Me.Ac_f1.Images.SetKeyName(54, "49.bmp")
        Me.Ac_f1.Images.SetKeyName(55, "50.bmp")
        Me.Ac_f1.Images.SetKeyName(56, "51.bmp")
        Me.Ac_f1.Images.SetKeyName(57, "52.bmp")
        Me.Ac_f1.Images.SetKeyName(58, "53.bmp")
        Me.Ac_f1.Images.SetKeyName(59, "54.bmp")
        Me.Ac_f1.Images.SetKeyName(60, "55.bmp")
        Me.Ac_f1.Images.SetKeyName(61, "56.bmp")
        Me.Ac_f1.Images.SetKeyName(62, "57.bmp")
        Me.Ac_f1.Images.SetKeyName(63, "58.bmp")
        Me.Ac_f1.Images.SetKeyName(64, "59.bmp")
        Me.Ac_f1.Images.SetKeyName(65, "60.bmp")
        Me.Ac_f1.Images.SetKeyName(66, "61.bmp")
        Me.Ac_f1.Images.SetKeyName(67, "62.bmp")
        Me.Ac_f1.Images.SetKeyName(68, "63.bmp")
        Me.Ac_f1.Images.SetKeyName(69, "64.bmp")
        Me.Ac_f1.Images.SetKeyName(70, "65.bmp")
        Me.Ac_f1.Images.SetKeyName(71, "66.bmp")
        Me.Ac_f1.Images.SetKeyName(72, "70.bmp")
        Me.Ac_f1.Images.SetKeyName(73, "72.bmp")
        Me.Ac_f1.Images.SetKeyName(74, "73.bmp")
        Me.Ac_f1.Images.SetKeyName(75, "74.bmp")
        Me.Ac_f1.Images.SetKeyName(76, "75.bmp")
        Me.Ac_f1.Images.SetKeyName(77, "76.bmp")
        Me.Ac_f1.Images.SetKeyName(78, "77.bmp")
        Me.Ac_f1.Images.SetKeyName(79, "78.bmp")
        Me.Ac_f1.Images.SetKeyName(80, "79.bmp")
        Me.Ac_f1.Images.SetKeyName(81, "80.bmp")
        Me.Ac_f1.Images.SetKeyName(82, "81.bmp")
        Me.Ac_f1.Images.SetKeyName(83, "82.bmp")
        Me.Ac_f1.Images.SetKeyName(84, "83.bmp")
        Me.Ac_f1.Images.SetKeyName(85, "84.bmp")
        Me.Ac_f1.Images.SetKeyName(86, "87.bmp")
        Me.Ac_f1.Images.SetKeyName(87, "88.bmp")
        Me.Ac_f1.Images.SetKeyName(88, "89.bmp")
        Me.Ac_f1.Images.SetKeyName(89, "90.bmp")
        Me.Ac_f1.Images.SetKeyName(90, "91.bmp")
        Me.Ac_f1.Images.SetKeyName(91, "92.bmp")
        Me.Ac_f1.Images.SetKeyName(92, "93.bmp")
        Me.Ac_f1.Images.SetKeyName(93, "94.bmp")
        Me.Ac_f1.Images.SetKeyName(94, "95.bmp")
        Me.Ac_f1.Images.SetKeyName(95, "96.bmp")
        Me.Ac_f1.Images.SetKeyName(96, "97.bmp")
        Me.Ac_f1.Images.SetKeyName(97, "98.bmp")
        Me.Ac_f1.Images.SetKeyName(98, "99.bmp")
        Me.Ac_f1.Images.SetKeyName(99, "100.bmp")
        Me.Ac_f1.Images.SetKeyName(100, "101.bmp")
        Me.Ac_f1.Images.SetKeyName(101, "102.bmp")
        Me.Ac_f1.Images.SetKeyName(102, "103.bmp")
        Me.Ac_f1.Images.SetKeyName(103, "104.bmp")
        Me.Ac_f1.Images.SetKeyName(104, "105.bmp")
        Me.Ac_f1.Images.SetKeyName(105, "106.bmp")
        Me.Ac_f1.Images.SetKeyName(106, "107.bmp")
        Me.Ac_f1.Images.SetKeyName(107, "108.bmp")
        Me.Ac_f1.Images.SetKeyName(108, "109.bmp")
        Me.Ac_f1.Images.SetKeyName(109, "110.bmp")
        Me.Ac_f1.Images.SetKeyName(110, "111.bmp")
        Me.Ac_f1.Images.SetKeyName(111, "112.bmp")
        Me.Ac_f1.Images.SetKeyName(112, "113.bmp")
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 0)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Pic53)
        Me.Panel1.Controls.Add(Me.Pic52)
        Me.Panel1.Controls.Add(Me.Pic51)
        Me.Panel1.Controls.Add(Me.Pic43)
        Me.Panel1.Controls.Add(Me.Pic42)
        Me.Panel1.Controls.Add(Me.Pic41)
        Me.Panel1.Controls.Add(Me.Pic33)
        Me.Panel1.Controls.Add(Me.Pic32)
        Me.Panel1.Controls.Add(Me.Pic31)
        Me.Panel1.Controls.Add(Me.Pic23)
        Me.Panel1.Controls.Add(Me.Pic22)
        Me.Panel1.Controls.Add(Me.Pic21)
        Me.Panel1.Controls.Add(Me.Pic13)
        Me.Panel1.Controls.Add(Me.Pic12)
        Me.Panel1.Controls.Add(Me.Pic11)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.La5)
        Me.Panel1.Controls.Add(Me.La4)
        Me.Panel1.Controls.Add(Me.La3)
        Me.Panel1.Controls.Add(Me.La2)
        Me.Panel1.Controls.Add(Me.La1)
        Me.Panel1.Controls.Add(Me.Pic5)
        Me.Panel1.Controls.Add(Me.Pic3)
        Me.Panel1.Controls.Add(Me.Pic4)
        Me.Panel1.Controls.Add(Me.Pic2)
        Me.Panel1.Controls.Add(Me.Pic1)
        Me.Panel1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(613, 269)
        Me.Panel1.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Tool1)
        Me.Panel4.Location = New System.Drawing.Point(28, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(27, 272)
        Me.Panel4.TabIndex = 37
        '
        'Tool1
        '
        Me.Tool1.AutoSize = False
        Me.Tool1.BackColor = System.Drawing.Color.SteelBlue
        Me.Tool1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Tool1.CanOverflow = False
        Me.Tool1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tool1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tool1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.TR1, Me.ToolStripLabel2, Me.TR2, Me.ToolStripLabel3, Me.TR3, Me.ToolStripLabel4, Me.TR4, Me.ToolStripLabel5, Me.TR5})
        Me.Tool1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.Tool1.Location = New System.Drawing.Point(0, 0)
        Me.Tool1.Name = "Tool1"
        Me.Tool1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Tool1.Size = New System.Drawing.Size(32, 272)
        Me.Tool1.TabIndex = 1
        Me.Tool1.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.AutoSize = False
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel2.Text = "       "
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.AutoSize = False
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel3.Text = "      "
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.AutoSize = False
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel4.Text = "    "
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.AutoSize = False
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel5.Text = "     "
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(469, 253)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(189, 15)
        Me.Panel3.TabIndex = 21
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Tool5)
        Me.Panel2.Controls.Add(Me.Tool4)
        Me.Panel2.Controls.Add(Me.Tool3)
        Me.Panel2.Controls.Add(Me.Tool2)
        Me.Panel2.Location = New System.Drawing.Point(475, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(129, 263)
        Me.Panel2.TabIndex = 20
        '
        'Tool5
        '
        Me.Tool5.AutoSize = False
        Me.Tool5.BackColor = System.Drawing.Color.SteelBlue
        Me.Tool5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tool5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tool5.ImageScalingSize = New System.Drawing.Size(26, 26)
        Me.Tool5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel21, Me.TZ1, Me.ToolStripLabel22, Me.TZ2, Me.ToolStripLabel23, Me.TZ3, Me.ToolStripLabel24, Me.TZ4, Me.ToolStripLabel25, Me.TZ5})
        Me.Tool5.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.Tool5.Location = New System.Drawing.Point(96, 0)
        Me.Tool5.Name = "Tool5"
        Me.Tool5.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Tool5.Size = New System.Drawing.Size(26, 263)
        Me.Tool5.TabIndex = 7
        Me.Tool5.Text = "ToolStrip7"
        '
        'ToolStripLabel21
        '
        Me.ToolStripLabel21.AutoSize = False
        Me.ToolStripLabel21.Name = "ToolStripLabel21"
        Me.ToolStripLabel21.Size = New System.Drawing.Size(28, 16)
        Me.ToolStripLabel21.Text = "     "
        '
        'ToolStripLabel22
        '
        Me.ToolStripLabel22.AutoSize = False
        Me.ToolStripLabel22.Name = "ToolStripLabel22"
        Me.ToolStripLabel22.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel22.Text = "     "
        '
        'ToolStripLabel23
        '
        Me.ToolStripLabel23.AutoSize = False
        Me.ToolStripLabel23.Name = "ToolStripLabel23"
        Me.ToolStripLabel23.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel23.Text = "     "
        '
        'ToolStripLabel24
        '
        Me.ToolStripLabel24.AutoSize = False
        Me.ToolStripLabel24.Name = "ToolStripLabel24"
        Me.ToolStripLabel24.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel24.Text = "     "
        '
        'ToolStripLabel25
        '
        Me.ToolStripLabel25.AutoSize = False
        Me.ToolStripLabel25.Name = "ToolStripLabel25"
        Me.ToolStripLabel25.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel25.Text = "     "
        '
        'Tool4
        '
        Me.Tool4.AutoSize = False
        Me.Tool4.BackColor = System.Drawing.Color.SteelBlue
        Me.Tool4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tool4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tool4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel16, Me.TT1, Me.ToolStripLabel17, Me.TT2, Me.ToolStripLabel18, Me.TT3, Me.ToolStripLabel19, Me.TT4, Me.ToolStripLabel20, Me.TT5})
        Me.Tool4.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.Tool4.Location = New System.Drawing.Point(64, 0)
        Me.Tool4.Name = "Tool4"
        Me.Tool4.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Tool4.Size = New System.Drawing.Size(32, 263)
        Me.Tool4.TabIndex = 3
        Me.Tool4.Text = "ToolStrip5"
        '
        'ToolStripLabel16
        '
        Me.ToolStripLabel16.AutoSize = False
        Me.ToolStripLabel16.Name = "ToolStripLabel16"
        Me.ToolStripLabel16.Size = New System.Drawing.Size(28, 16)
        Me.ToolStripLabel16.Text = "    "
        '
        'ToolStripLabel17
        '
        Me.ToolStripLabel17.AutoSize = False
        Me.ToolStripLabel17.Name = "ToolStripLabel17"
        Me.ToolStripLabel17.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel17.Text = "    "
        '
        'ToolStripLabel18
        '
        Me.ToolStripLabel18.AutoSize = False
        Me.ToolStripLabel18.Name = "ToolStripLabel18"
        Me.ToolStripLabel18.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel18.Text = "    "
        '
        'ToolStripLabel19
        '
        Me.ToolStripLabel19.AutoSize = False
        Me.ToolStripLabel19.Name = "ToolStripLabel19"
        Me.ToolStripLabel19.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel19.Text = "    "
        '
        'ToolStripLabel20
        '
        Me.ToolStripLabel20.AutoSize = False
        Me.ToolStripLabel20.Name = "ToolStripLabel20"
        Me.ToolStripLabel20.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel20.Text = "    "
        '
        'Tool3
        '
        Me.Tool3.AutoSize = False
        Me.Tool3.BackColor = System.Drawing.Color.SteelBlue
        Me.Tool3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tool3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tool3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel11, Me.TS1, Me.ToolStripLabel12, Me.TS2, Me.ToolStripLabel13, Me.TS3, Me.ToolStripLabel14, Me.TS4, Me.ToolStripLabel15, Me.TS5})
        Me.Tool3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.Tool3.Location = New System.Drawing.Point(32, 0)
        Me.Tool3.Name = "Tool3"
        Me.Tool3.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Tool3.Size = New System.Drawing.Size(32, 263)
        Me.Tool3.TabIndex = 2
        Me.Tool3.Text = "      "
        '
        'ToolStripLabel11
        '
        Me.ToolStripLabel11.AutoSize = False
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        Me.ToolStripLabel11.Size = New System.Drawing.Size(28, 16)
        Me.ToolStripLabel11.Tag = ""
        Me.ToolStripLabel11.Text = "  "
        '
        'ToolStripLabel12
        '
        Me.ToolStripLabel12.AutoSize = False
        Me.ToolStripLabel12.Name = "ToolStripLabel12"
        Me.ToolStripLabel12.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel12.Tag = "       "
        Me.ToolStripLabel12.Text = "  "
        '
        'ToolStripLabel13
        '
        Me.ToolStripLabel13.AutoSize = False
        Me.ToolStripLabel13.Name = "ToolStripLabel13"
        Me.ToolStripLabel13.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel13.Tag = "       "
        Me.ToolStripLabel13.Text = "  "
        '
        'ToolStripLabel14
        '
        Me.ToolStripLabel14.AutoSize = False
        Me.ToolStripLabel14.Name = "ToolStripLabel14"
        Me.ToolStripLabel14.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel14.Tag = "       "
        Me.ToolStripLabel14.Text = "  "
        '
        'ToolStripLabel15
        '
        Me.ToolStripLabel15.AutoSize = False
        Me.ToolStripLabel15.Name = "ToolStripLabel15"
        Me.ToolStripLabel15.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel15.Tag = "       "
        Me.ToolStripLabel15.Text = "  "
        '
        'Tool2
        '
        Me.Tool2.AutoSize = False
        Me.Tool2.BackColor = System.Drawing.Color.SteelBlue
        Me.Tool2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tool2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tool2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel6, Me.TA1, Me.ToolStripLabel7, Me.TA2, Me.ToolStripLabel8, Me.TA3, Me.ToolStripLabel9, Me.TA4, Me.ToolStripLabel10, Me.TA5})
        Me.Tool2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.Tool2.Location = New System.Drawing.Point(0, 0)
        Me.Tool2.Name = "Tool2"
        Me.Tool2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Tool2.Size = New System.Drawing.Size(32, 263)
        Me.Tool2.TabIndex = 1
        Me.Tool2.Text = "ToolStrip3"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.AutoSize = False
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(28, 16)
        Me.ToolStripLabel6.Text = "       "
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.AutoSize = False
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel7.Text = "       "
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.AutoSize = False
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel8.Text = "       "
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.AutoSize = False
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel9.Text = "       "
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.AutoSize = False
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(28, 30)
        Me.ToolStripLabel10.Text = "    "
        '
        'La5
        '
        Me.La5.AutoSize = True
        Me.La5.Location = New System.Drawing.Point(-2, 233)
        Me.La5.Name = "La5"
        Me.La5.Size = New System.Drawing.Size(23, 15)
        Me.La5.TabIndex = 14
        Me.La5.Text = "  5."
        '
        'La4
        '
        Me.La4.AutoSize = True
        Me.La4.Location = New System.Drawing.Point(-2, 181)
        Me.La4.Name = "La4"
        Me.La4.Size = New System.Drawing.Size(23, 15)
        Me.La4.TabIndex = 13
        Me.La4.Text = "  4."
        '
        'La3
        '
        Me.La3.AutoSize = True
        Me.La3.Location = New System.Drawing.Point(-2, 129)
        Me.La3.Name = "La3"
        Me.La3.Size = New System.Drawing.Size(23, 15)
        Me.La3.TabIndex = 12
        Me.La3.Text = "  3."
        '
        'La2
        '
        Me.La2.AutoSize = True
        Me.La2.Location = New System.Drawing.Point(-2, 77)
        Me.La2.Name = "La2"
        Me.La2.Size = New System.Drawing.Size(23, 15)
        Me.La2.TabIndex = 11
        Me.La2.Text = "  2."
        '
        'La1
        '
        Me.La1.AutoSize = True
        Me.La1.Location = New System.Drawing.Point(-2, 25)
        Me.La1.Name = "La1"
        Me.La1.Size = New System.Drawing.Size(23, 15)
        Me.La1.TabIndex = 10
        Me.La1.Text = "  1."
        '
        'CTA1
        '
        Me.CTA1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTA1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AT0, Me.AT1, Me.YDTool, Me.ZKTool, Me.FGTool, Me.QTTool})
        Me.CTA1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.CTA1.Name = "ContextMenuStrip1"
        Me.CTA1.Size = New System.Drawing.Size(99, 136)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(227, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 15)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "信息"
        '
        'Label11
        '
        Me.Label11.AutoEllipsis = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(25, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 15)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "编辑"
        '
        'Label13
        '
        Me.Label13.AutoEllipsis = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(470, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 15)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "特效"
        '
        'Label14
        '
        Me.Label14.AutoEllipsis = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(505, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 15)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "速度"
        '
        'Label15
        '
        Me.Label15.AutoEllipsis = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(536, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 15)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "停留"
        '
        'CTR1
        '
        Me.CTR1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTR1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WRTF1, Me.TimeTool, Me.PICTool1, Me.GIFTool, Me.DelTool4})
        Me.CTR1.Name = "ContextMenuStrip1"
        Me.CTR1.Size = New System.Drawing.Size(122, 114)
        '
        'CTS1
        '
        Me.CTS1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.S1Tool, Me.S2Tool, Me.S3Tool, Me.S4Tool, Me.S5Tool, Me.S6Tool, Me.S7Other})
        Me.CTS1.Name = "CTS1"
        Me.CTS1.Size = New System.Drawing.Size(126, 160)
        '
        'S7Other
        '
        Me.S7Other.AutoSize = False
        Me.S7Other.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.S7Other.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.S7Other.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S7Other.Items.AddRange(New Object() {"7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", _
            "29", "30"})
        Me.S7Other.MaxDropDownItems = 16
        Me.S7Other.Name = "S7Other"
        Me.S7Other.Size = New System.Drawing.Size(60, 20)
        '
        'CTT1
        '
        Me.CTT1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTT1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ST1Tool, Me.ST2Tool, Me.ST3Tool, Me.ST4Tool, Me.ST5Tool, Me.ST6Tool, Me.OtherT1})
        Me.CTT1.Name = "CTT1"
        Me.CTT1.Size = New System.Drawing.Size(121, 160)
        '
        'OtherT1
        '
        Me.OtherT1.AutoSize = False
        Me.OtherT1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OtherT1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OtherT1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.OtherT1.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", _
            "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50"})
        Me.OtherT1.MaxDropDownItems = 16
        Me.OtherT1.Name = "OtherT1"
        Me.OtherT1.Size = New System.Drawing.Size(60, 20)
        '
        'SysI
        '
        Me.SysI.ImageStream = CType(resources.GetObject("SysI.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SysI.TransparentColor = System.Drawing.Color.Transparent
        Me.SysI.Images.SetKeyName(0, "36.png")
        Me.SysI.Images.SetKeyName(1, "37.png")
        Me.SysI.Images.SetKeyName(2, "1-1.png")
        Me.SysI.Images.SetKeyName(3, "2.bmp")
        Me.SysI.Images.SetKeyName(4, "6.ICO")
        Me.SysI.Images.SetKeyName(5, "5.bmp")
        Me.SysI.Images.SetKeyName(6, "crh1.png")
        Me.SysI.Images.SetKeyName(7, "Hardware - Plug.ico")
        Me.SysI.Images.SetKeyName(8, "com.JPG")
        Me.SysI.Images.SetKeyName(9, "1245O0L35440-3FU10.gif")
        '
        'RTF1
        '
        Me.RTF1.DetectUrls = False
        Me.RTF1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTF1.Location = New System.Drawing.Point(0, 363)
        Me.RTF1.Name = "RTF1"
        Me.RTF1.Size = New System.Drawing.Size(131, 35)
        Me.RTF1.TabIndex = 13
        Me.RTF1.Text = ""
        '
        'SysA
        '
        Me.SysA.ImageStream = CType(resources.GetObject("SysA.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SysA.TransparentColor = System.Drawing.Color.Transparent
        Me.SysA.Images.SetKeyName(0, "255.png")
        Me.SysA.Images.SetKeyName(1, "2.gif")
        Me.SysA.Images.SetKeyName(2, "3.png")
        Me.SysA.Images.SetKeyName(3, "upp.png")
        Me.SysA.Images.SetKeyName(4, "5.png")
        Me.SysA.Images.SetKeyName(5, "6.png")
        Me.SysA.Images.SetKeyName(6, "7.png")
        Me.SysA.Images.SetKeyName(7, "8.png")
        Me.SysA.Images.SetKeyName(8, "9.png")
        Me.SysA.Images.SetKeyName(9, "10.png")
        Me.SysA.Images.SetKeyName(10, "11.png")
        Me.SysA.Images.SetKeyName(11, "12.png")
        Me.SysA.Images.SetKeyName(12, "13.png")
        Me.SysA.Images.SetKeyName(13, "14.png")
        Me.SysA.Images.SetKeyName(14, "15.png")
        Me.SysA.Images.SetKeyName(15, "16-1.png")
        Me.SysA.Images.SetKeyName(16, "17.png")
        Me.SysA.Images.SetKeyName(17, "18-1.png")
        Me.SysA.Images.SetKeyName(18, "19.png")
        Me.SysA.Images.SetKeyName(19, "21.png")
        Me.SysA.Images.SetKeyName(20, "22.png")
        Me.SysA.Images.SetKeyName(21, "20-1.png")
        Me.SysA.Images.SetKeyName(22, "22.png")
        Me.SysA.Images.SetKeyName(23, "23.png")
        Me.SysA.Images.SetKeyName(24, "DELETE.ICO")
        Me.SysA.Images.SetKeyName(25, "4.png")
        '
        'SysS
        '
        Me.SysS.ImageStream = CType(resources.GetObject("SysS.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SysS.TransparentColor = System.Drawing.Color.Transparent
        Me.SysS.Images.SetKeyName(0, "17.gif")
        Me.SysS.Images.SetKeyName(1, "18.gif")
        Me.SysS.Images.SetKeyName(2, "19.gif")
        Me.SysS.Images.SetKeyName(3, "20.gif")
        Me.SysS.Images.SetKeyName(4, "21.gif")
        Me.SysS.Images.SetKeyName(5, "22.gif")
        Me.SysS.Images.SetKeyName(6, "其他.gif")
        '
        'SysT
        '
        Me.SysT.ImageStream = CType(resources.GetObject("SysT.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SysT.TransparentColor = System.Drawing.Color.Transparent
        Me.SysT.Images.SetKeyName(0, "23.gif")
        Me.SysT.Images.SetKeyName(1, "24.gif")
        Me.SysT.Images.SetKeyName(2, "25.gif")
        Me.SysT.Images.SetKeyName(3, "26.gif")
        Me.SysT.Images.SetKeyName(4, "27.gif")
        Me.SysT.Images.SetKeyName(5, "28.gif")
        Me.SysT.Images.SetKeyName(6, "其他停留.gif")
        '
        'ComSP1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'CEM1
        '
        Me.CEM1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CEM1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolNew1, Me.SetTool1, Me.Del1})
        Me.CEM1.Name = "ContextMenuStrip1"
        Me.CEM1.Size = New System.Drawing.Size(103, 70)
        '
        'RTF_FX1
        '
        Me.RTF_FX1.DetectUrls = False
        Me.RTF_FX1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTF_FX1.Location = New System.Drawing.Point(220, 363)
        Me.RTF_FX1.Name = "RTF_FX1"
        Me.RTF_FX1.Size = New System.Drawing.Size(78, 35)
        Me.RTF_FX1.TabIndex = 18
        Me.RTF_FX1.Text = ""
        '
        'RTF_FX2
        '
        Me.RTF_FX2.DetectUrls = False
        Me.RTF_FX2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTF_FX2.Location = New System.Drawing.Point(304, 363)
        Me.RTF_FX2.Name = "RTF_FX2"
        Me.RTF_FX2.Size = New System.Drawing.Size(78, 35)
        Me.RTF_FX2.TabIndex = 19
        Me.RTF_FX2.Text = ""
        '
        'RTF_FX3
        '
        Me.RTF_FX3.DetectUrls = False
        Me.RTF_FX3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTF_FX3.Location = New System.Drawing.Point(388, 363)
        Me.RTF_FX3.Name = "RTF_FX3"
        Me.RTF_FX3.Size = New System.Drawing.Size(54, 35)
        Me.RTF_FX3.TabIndex = 20
        Me.RTF_FX3.Text = ""
        '
        'PilText
        '
        Me.PilText.DetectUrls = False
        Me.PilText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PilText.Location = New System.Drawing.Point(500, 360)
        Me.PilText.Name = "PilText"
        Me.PilText.Size = New System.Drawing.Size(113, 35)
        Me.PilText.TabIndex = 21
        Me.PilText.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(567, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "状态"
        '
        'CTF1
        '
        Me.CTF1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CTF1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.F1Tool, Me.F2Tool, Me.F3Tool, Me.F4Tool, Me.F5Tool, Me.F6Tool, Me.F7Tool})
        Me.CTF1.Name = "CTF1"
        Me.CTF1.Size = New System.Drawing.Size(168, 158)
        '
        'SysF
        '
        Me.SysF.ImageStream = CType(resources.GetObject("SysF.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SysF.TransparentColor = System.Drawing.Color.Transparent
        Me.SysF.Images.SetKeyName(0, "29.png")
        Me.SysF.Images.SetKeyName(1, "30.png")
        Me.SysF.Images.SetKeyName(2, "31.png")
        Me.SysF.Images.SetKeyName(3, "32.png")
        Me.SysF.Images.SetKeyName(4, "35.png")
        Me.SysF.Images.SetKeyName(5, "34.png")
        Me.SysF.Images.SetKeyName(6, "33.png")
        '
        'Ri1
        '
        Me.Ri1.BackColor = System.Drawing.SystemColors.MenuText
        Me.Ri1.DetectUrls = False
        Me.Ri1.Location = New System.Drawing.Point(163, 362)
        Me.Ri1.Name = "Ri1"
        Me.Ri1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Ri1.Size = New System.Drawing.Size(106, 28)
        Me.Ri1.TabIndex = 38
        Me.Ri1.Text = ""
        Me.Ri1.Visible = False
        Me.Ri1.WordWrap = False
        '
        'RTYL2
        '
        Me.RTYL2.BackColor = System.Drawing.SystemColors.MenuText
        Me.RTYL2.DetectUrls = False
        Me.RTYL2.Location = New System.Drawing.Point(388, 401)
        Me.RTYL2.Multiline = False
        Me.RTYL2.Name = "RTYL2"
        Me.RTYL2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTYL2.Size = New System.Drawing.Size(91, 16)
        Me.RTYL2.TabIndex = 40
        Me.RTYL2.Text = ""
        Me.RTYL2.Visible = False
        '
        'SendRTF
        '
        Me.SendRTF.DetectUrls = False
        Me.SendRTF.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SendRTF.Location = New System.Drawing.Point(133, 382)
        Me.SendRTF.Name = "SendRTF"
        Me.SendRTF.Size = New System.Drawing.Size(131, 35)
        Me.SendRTF.TabIndex = 41
        Me.SendRTF.Text = ""
        Me.SendRTF.Visible = False
        '
        'ActPil1
        '
        Me.ActPil1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ActPil1.Location = New System.Drawing.Point(522, 17)
        Me.ActPil1.Name = "ActPil1"
        Me.ActPil1.Size = New System.Drawing.Size(85, 40)
        Me.ActPil1.TabIndex = 16
        Me.ActPil1.TabStop = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(28, 16)
        Me.ToolStripButton1.Text = "      "
        '
        'TR1
        '
        Me.TR1.AutoSize = False
        Me.TR1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TR1.Image = CType(resources.GetObject("TR1.Image"), System.Drawing.Image)
        Me.TR1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TR1.Margin = New System.Windows.Forms.Padding(0)
        Me.TR1.Name = "TR1"
        Me.TR1.Size = New System.Drawing.Size(24, 20)
        '
        'TR2
        '
        Me.TR2.AutoSize = False
        Me.TR2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TR2.Image = CType(resources.GetObject("TR2.Image"), System.Drawing.Image)
        Me.TR2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TR2.Margin = New System.Windows.Forms.Padding(0)
        Me.TR2.Name = "TR2"
        Me.TR2.Size = New System.Drawing.Size(24, 20)
        '
        'TR3
        '
        Me.TR3.AutoSize = False
        Me.TR3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TR3.Image = CType(resources.GetObject("TR3.Image"), System.Drawing.Image)
        Me.TR3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TR3.Margin = New System.Windows.Forms.Padding(0)
        Me.TR3.Name = "TR3"
        Me.TR3.Size = New System.Drawing.Size(24, 20)
        '
        'TR4
        '
        Me.TR4.AutoSize = False
        Me.TR4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TR4.Image = CType(resources.GetObject("TR4.Image"), System.Drawing.Image)
        Me.TR4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TR4.Margin = New System.Windows.Forms.Padding(0)
        Me.TR4.Name = "TR4"
        Me.TR4.Size = New System.Drawing.Size(24, 20)
        '
        'TR5
        '
        Me.TR5.AutoSize = False
        Me.TR5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TR5.Image = CType(resources.GetObject("TR5.Image"), System.Drawing.Image)
        Me.TR5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TR5.Margin = New System.Windows.Forms.Padding(0)
        Me.TR5.Name = "TR5"
        Me.TR5.Size = New System.Drawing.Size(24, 20)
        '
        'Pic53
        '
        Me.Pic53.BackColor = System.Drawing.Color.Black
        Me.Pic53.Location = New System.Drawing.Point(314, 225)
        Me.Pic53.Name = "Pic53"
        Me.Pic53.Size = New System.Drawing.Size(68, 23)
        Me.Pic53.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic53.TabIndex = 36
        Me.Pic53.TabStop = False
        '
        'Pic52
        '
        Me.Pic52.BackColor = System.Drawing.Color.Black
        Me.Pic52.Location = New System.Drawing.Point(230, 225)
        Me.Pic52.Name = "Pic52"
        Me.Pic52.Size = New System.Drawing.Size(68, 23)
        Me.Pic52.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic52.TabIndex = 35
        Me.Pic52.TabStop = False
        '
        'Pic51
        '
        Me.Pic51.BackColor = System.Drawing.Color.Black
        Me.Pic51.Location = New System.Drawing.Point(149, 225)
        Me.Pic51.Name = "Pic51"
        Me.Pic51.Size = New System.Drawing.Size(68, 23)
        Me.Pic51.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic51.TabIndex = 34
        Me.Pic51.TabStop = False
        '
        'Pic43
        '
        Me.Pic43.BackColor = System.Drawing.Color.Black
        Me.Pic43.Location = New System.Drawing.Point(310, 173)
        Me.Pic43.Name = "Pic43"
        Me.Pic43.Size = New System.Drawing.Size(68, 23)
        Me.Pic43.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic43.TabIndex = 33
        Me.Pic43.TabStop = False
        '
        'Pic42
        '
        Me.Pic42.BackColor = System.Drawing.Color.Black
        Me.Pic42.Location = New System.Drawing.Point(220, 173)
        Me.Pic42.Name = "Pic42"
        Me.Pic42.Size = New System.Drawing.Size(68, 23)
        Me.Pic42.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic42.TabIndex = 32
        Me.Pic42.TabStop = False
        '
        'Pic41
        '
        Me.Pic41.BackColor = System.Drawing.Color.Black
        Me.Pic41.Location = New System.Drawing.Point(134, 173)
        Me.Pic41.Name = "Pic41"
        Me.Pic41.Size = New System.Drawing.Size(68, 23)
        Me.Pic41.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic41.TabIndex = 31
        Me.Pic41.TabStop = False
        '
        'Pic33
        '
        Me.Pic33.BackColor = System.Drawing.Color.Black
        Me.Pic33.Location = New System.Drawing.Point(300, 121)
        Me.Pic33.Name = "Pic33"
        Me.Pic33.Size = New System.Drawing.Size(68, 23)
        Me.Pic33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic33.TabIndex = 30
        Me.Pic33.TabStop = False
        '
        'Pic32
        '
        Me.Pic32.BackColor = System.Drawing.Color.Black
        Me.Pic32.Location = New System.Drawing.Point(226, 121)
        Me.Pic32.Name = "Pic32"
        Me.Pic32.Size = New System.Drawing.Size(68, 23)
        Me.Pic32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic32.TabIndex = 29
        Me.Pic32.TabStop = False
        '
        'Pic31
        '
        Me.Pic31.BackColor = System.Drawing.Color.Black
        Me.Pic31.Location = New System.Drawing.Point(114, 121)
        Me.Pic31.Name = "Pic31"
        Me.Pic31.Size = New System.Drawing.Size(68, 23)
        Me.Pic31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic31.TabIndex = 28
        Me.Pic31.TabStop = False
        '
        'Pic23
        '
        Me.Pic23.BackColor = System.Drawing.Color.Black
        Me.Pic23.Location = New System.Drawing.Point(314, 69)
        Me.Pic23.Name = "Pic23"
        Me.Pic23.Size = New System.Drawing.Size(68, 23)
        Me.Pic23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic23.TabIndex = 27
        Me.Pic23.TabStop = False
        '
        'Pic22
        '
        Me.Pic22.BackColor = System.Drawing.Color.Black
        Me.Pic22.Location = New System.Drawing.Point(211, 69)
        Me.Pic22.Name = "Pic22"
        Me.Pic22.Size = New System.Drawing.Size(68, 23)
        Me.Pic22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic22.TabIndex = 26
        Me.Pic22.TabStop = False
        '
        'Pic21
        '
        Me.Pic21.BackColor = System.Drawing.Color.Black
        Me.Pic21.Location = New System.Drawing.Point(114, 69)
        Me.Pic21.Name = "Pic21"
        Me.Pic21.Size = New System.Drawing.Size(68, 23)
        Me.Pic21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic21.TabIndex = 25
        Me.Pic21.TabStop = False
        '
        'Pic13
        '
        Me.Pic13.BackColor = System.Drawing.Color.Black
        Me.Pic13.Location = New System.Drawing.Point(300, 17)
        Me.Pic13.Name = "Pic13"
        Me.Pic13.Size = New System.Drawing.Size(68, 23)
        Me.Pic13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic13.TabIndex = 24
        Me.Pic13.TabStop = False
        '
        'Pic12
        '
        Me.Pic12.BackColor = System.Drawing.Color.Black
        Me.Pic12.Location = New System.Drawing.Point(201, 17)
        Me.Pic12.Name = "Pic12"
        Me.Pic12.Size = New System.Drawing.Size(68, 23)
        Me.Pic12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic12.TabIndex = 23
        Me.Pic12.TabStop = False
        '
        'Pic11
        '
        Me.Pic11.BackColor = System.Drawing.Color.Black
        Me.Pic11.Location = New System.Drawing.Point(133, 17)
        Me.Pic11.Name = "Pic11"
        Me.Pic11.Size = New System.Drawing.Size(32, 16)
        Me.Pic11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic11.TabIndex = 22
        Me.Pic11.TabStop = False
        '
        'TZ1
        '
        Me.TZ1.AutoSize = False
        Me.TZ1.AutoToolTip = False
        Me.TZ1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TZ1.Image = CType(resources.GetObject("TZ1.Image"), System.Drawing.Image)
        Me.TZ1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TZ1.Margin = New System.Windows.Forms.Padding(0)
        Me.TZ1.Name = "TZ1"
        Me.TZ1.Size = New System.Drawing.Size(24, 20)
        Me.TZ1.Text = "ToolStripButton13"
        '
        'TZ2
        '
        Me.TZ2.AutoSize = False
        Me.TZ2.AutoToolTip = False
        Me.TZ2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TZ2.Image = CType(resources.GetObject("TZ2.Image"), System.Drawing.Image)
        Me.TZ2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TZ2.Margin = New System.Windows.Forms.Padding(0)
        Me.TZ2.Name = "TZ2"
        Me.TZ2.Size = New System.Drawing.Size(24, 20)
        Me.TZ2.Text = "ToolStripButton15"
        '
        'TZ3
        '
        Me.TZ3.AutoSize = False
        Me.TZ3.AutoToolTip = False
        Me.TZ3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TZ3.Image = CType(resources.GetObject("TZ3.Image"), System.Drawing.Image)
        Me.TZ3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TZ3.Margin = New System.Windows.Forms.Padding(0)
        Me.TZ3.Name = "TZ3"
        Me.TZ3.Size = New System.Drawing.Size(24, 20)
        Me.TZ3.Text = "ToolStripButton17"
        '
        'TZ4
        '
        Me.TZ4.AutoSize = False
        Me.TZ4.AutoToolTip = False
        Me.TZ4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TZ4.Image = CType(resources.GetObject("TZ4.Image"), System.Drawing.Image)
        Me.TZ4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TZ4.Margin = New System.Windows.Forms.Padding(0)
        Me.TZ4.Name = "TZ4"
        Me.TZ4.Size = New System.Drawing.Size(24, 20)
        Me.TZ4.Text = "ToolStripButton18"
        '
        'TZ5
        '
        Me.TZ5.AutoSize = False
        Me.TZ5.AutoToolTip = False
        Me.TZ5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TZ5.Image = CType(resources.GetObject("TZ5.Image"), System.Drawing.Image)
        Me.TZ5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TZ5.Margin = New System.Windows.Forms.Padding(0)
        Me.TZ5.Name = "TZ5"
        Me.TZ5.Size = New System.Drawing.Size(24, 20)
        Me.TZ5.Text = "ToolStripButton14"
        '
        'TT1
        '
        Me.TT1.AutoSize = False
        Me.TT1.AutoToolTip = False
        Me.TT1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TT1.Image = CType(resources.GetObject("TT1.Image"), System.Drawing.Image)
        Me.TT1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TT1.Margin = New System.Windows.Forms.Padding(0)
        Me.TT1.Name = "TT1"
        Me.TT1.Size = New System.Drawing.Size(24, 20)
        Me.TT1.Text = "ToolStripButton17"
        '
        'TT2
        '
        Me.TT2.AutoSize = False
        Me.TT2.AutoToolTip = False
        Me.TT2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TT2.Image = CType(resources.GetObject("TT2.Image"), System.Drawing.Image)
        Me.TT2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TT2.Margin = New System.Windows.Forms.Padding(0)
        Me.TT2.Name = "TT2"
        Me.TT2.Size = New System.Drawing.Size(24, 20)
        Me.TT2.Text = "ToolStripButton18"
        '
        'TT3
        '
        Me.TT3.AutoSize = False
        Me.TT3.AutoToolTip = False
        Me.TT3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TT3.Image = CType(resources.GetObject("TT3.Image"), System.Drawing.Image)
        Me.TT3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TT3.Margin = New System.Windows.Forms.Padding(0)
        Me.TT3.Name = "TT3"
        Me.TT3.Size = New System.Drawing.Size(24, 20)
        Me.TT3.Text = "ToolStripButton19"
        '
        'TT4
        '
        Me.TT4.AutoSize = False
        Me.TT4.AutoToolTip = False
        Me.TT4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TT4.Image = CType(resources.GetObject("TT4.Image"), System.Drawing.Image)
        Me.TT4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TT4.Margin = New System.Windows.Forms.Padding(0)
        Me.TT4.Name = "TT4"
        Me.TT4.Size = New System.Drawing.Size(24, 20)
        Me.TT4.Text = "ToolStripButton20"
        '
        'TT5
        '
        Me.TT5.AutoSize = False
        Me.TT5.AutoToolTip = False
        Me.TT5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TT5.Image = CType(resources.GetObject("TT5.Image"), System.Drawing.Image)
        Me.TT5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TT5.Margin = New System.Windows.Forms.Padding(0)
        Me.TT5.Name = "TT5"
        Me.TT5.Size = New System.Drawing.Size(24, 20)
        Me.TT5.Text = "ToolStripButton21"
        '
        'TS1
        '
        Me.TS1.AutoSize = False
        Me.TS1.AutoToolTip = False
        Me.TS1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS1.Image = CType(resources.GetObject("TS1.Image"), System.Drawing.Image)
        Me.TS1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS1.Margin = New System.Windows.Forms.Padding(0)
        Me.TS1.Name = "TS1"
        Me.TS1.Size = New System.Drawing.Size(24, 20)
        Me.TS1.Text = "ToolStripButton13"
        '
        'TS2
        '
        Me.TS2.AutoSize = False
        Me.TS2.AutoToolTip = False
        Me.TS2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS2.Image = CType(resources.GetObject("TS2.Image"), System.Drawing.Image)
        Me.TS2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS2.Margin = New System.Windows.Forms.Padding(0)
        Me.TS2.Name = "TS2"
        Me.TS2.Size = New System.Drawing.Size(24, 20)
        Me.TS2.Text = "ToolStripButton14"
        '
        'TS3
        '
        Me.TS3.AutoSize = False
        Me.TS3.AutoToolTip = False
        Me.TS3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS3.Image = CType(resources.GetObject("TS3.Image"), System.Drawing.Image)
        Me.TS3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS3.Margin = New System.Windows.Forms.Padding(0)
        Me.TS3.Name = "TS3"
        Me.TS3.Size = New System.Drawing.Size(24, 20)
        Me.TS3.Text = "ToolStripButton15"
        '
        'TS4
        '
        Me.TS4.AutoSize = False
        Me.TS4.AutoToolTip = False
        Me.TS4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS4.Image = CType(resources.GetObject("TS4.Image"), System.Drawing.Image)
        Me.TS4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS4.Margin = New System.Windows.Forms.Padding(0)
        Me.TS4.Name = "TS4"
        Me.TS4.Size = New System.Drawing.Size(24, 20)
        Me.TS4.Text = "ToolStripButton17"
        '
        'TS5
        '
        Me.TS5.AutoSize = False
        Me.TS5.AutoToolTip = False
        Me.TS5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS5.Image = CType(resources.GetObject("TS5.Image"), System.Drawing.Image)
        Me.TS5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS5.Margin = New System.Windows.Forms.Padding(0)
        Me.TS5.Name = "TS5"
        Me.TS5.Size = New System.Drawing.Size(24, 20)
        Me.TS5.Text = "ToolStripButton18"
        '
        'TA1
        '
        Me.TA1.AutoSize = False
        Me.TA1.AutoToolTip = False
        Me.TA1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TA1.Image = CType(resources.GetObject("TA1.Image"), System.Drawing.Image)
        Me.TA1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TA1.Margin = New System.Windows.Forms.Padding(0)
        Me.TA1.Name = "TA1"
        Me.TA1.Size = New System.Drawing.Size(24, 20)
        Me.TA1.Text = "ToolStripButton14"
        '
        'TA2
        '
        Me.TA2.AutoSize = False
        Me.TA2.AutoToolTip = False
        Me.TA2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TA2.Image = CType(resources.GetObject("TA2.Image"), System.Drawing.Image)
        Me.TA2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TA2.Margin = New System.Windows.Forms.Padding(0)
        Me.TA2.Name = "TA2"
        Me.TA2.Size = New System.Drawing.Size(24, 20)
        Me.TA2.Text = "ToolStripButton18"
        '
        'TA3
        '
        Me.TA3.AutoSize = False
        Me.TA3.AutoToolTip = False
        Me.TA3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TA3.Image = CType(resources.GetObject("TA3.Image"), System.Drawing.Image)
        Me.TA3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TA3.Margin = New System.Windows.Forms.Padding(0)
        Me.TA3.Name = "TA3"
        Me.TA3.Size = New System.Drawing.Size(24, 20)
        Me.TA3.Text = "ToolStripButton19"
        '
        'TA4
        '
        Me.TA4.AutoSize = False
        Me.TA4.AutoToolTip = False
        Me.TA4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TA4.Image = CType(resources.GetObject("TA4.Image"), System.Drawing.Image)
        Me.TA4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TA4.Margin = New System.Windows.Forms.Padding(0)
        Me.TA4.Name = "TA4"
        Me.TA4.Size = New System.Drawing.Size(24, 20)
        Me.TA4.Text = "ToolStripButton20"
        '
        'TA5
        '
        Me.TA5.AutoSize = False
        Me.TA5.AutoToolTip = False
        Me.TA5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TA5.Image = CType(resources.GetObject("TA5.Image"), System.Drawing.Image)
        Me.TA5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TA5.Margin = New System.Windows.Forms.Padding(0)
        Me.TA5.Name = "TA5"
        Me.TA5.Size = New System.Drawing.Size(24, 20)
        Me.TA5.Text = "ToolStripButton22"
        '
        'Pic5
        '
        Me.Pic5.BackColor = System.Drawing.Color.SteelBlue
        Me.Pic5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic5.Location = New System.Drawing.Point(57, 219)
        Me.Pic5.Name = "Pic5"
        Me.Pic5.Size = New System.Drawing.Size(406, 44)
        Me.Pic5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic5.TabIndex = 5
        Me.Pic5.TabStop = False
        '
        'Pic3
        '
        Me.Pic3.BackColor = System.Drawing.Color.SteelBlue
        Me.Pic3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic3.Location = New System.Drawing.Point(58, 115)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(405, 44)
        Me.Pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic3.TabIndex = 3
        Me.Pic3.TabStop = False
        '
        'Pic4
        '
        Me.Pic4.BackColor = System.Drawing.Color.SteelBlue
        Me.Pic4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic4.Location = New System.Drawing.Point(58, 167)
        Me.Pic4.Name = "Pic4"
        Me.Pic4.Size = New System.Drawing.Size(405, 44)
        Me.Pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic4.TabIndex = 2
        Me.Pic4.TabStop = False
        '
        'Pic2
        '
        Me.Pic2.BackColor = System.Drawing.Color.SteelBlue
        Me.Pic2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic2.Location = New System.Drawing.Point(59, 63)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(404, 44)
        Me.Pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2.TabIndex = 1
        Me.Pic2.TabStop = False
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.SteelBlue
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic1.Location = New System.Drawing.Point(59, 11)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(404, 44)
        Me.Pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic1.TabIndex = 0
        Me.Pic1.TabStop = False
        '
        'ComTool1
        '
        Me.ComTool1.AutoSize = False
        Me.ComTool1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ComTool1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ComTool1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComTool1.Image = CType(resources.GetObject("ComTool1.Image"), System.Drawing.Image)
        Me.ComTool1.Name = "ComTool1"
        Me.ComTool1.Size = New System.Drawing.Size(85, 21)
        Me.ComTool1.Text = "Auto Com"
        '
        'FindLEDTool
        '
        Me.FindLEDTool.Image = CType(resources.GetObject("FindLEDTool.Image"), System.Drawing.Image)
        Me.FindLEDTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindLEDTool.Name = "FindLEDTool"
        Me.FindLEDTool.Size = New System.Drawing.Size(71, 35)
        Me.FindLEDTool.Text = "查找LED屏"
        Me.FindLEDTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PingID
        '
        Me.PingID.AutoSize = False
        Me.PingID.Image = CType(resources.GetObject("PingID.Image"), System.Drawing.Image)
        Me.PingID.Name = "PingID"
        Me.PingID.Size = New System.Drawing.Size(30, 35)
        Me.PingID.Text = ":"
        '
        'TPage1
        '
        Me.TPage1.AutoSize = False
        Me.TPage1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TPage1.Enabled = False
        Me.TPage1.Image = CType(resources.GetObject("TPage1.Image"), System.Drawing.Image)
        Me.TPage1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TPage1.Name = "TPage1"
        Me.TPage1.Size = New System.Drawing.Size(26, 32)
        Me.TPage1.ToolTipText = "上一页"
        '
        'TPage2
        '
        Me.TPage2.AutoSize = False
        Me.TPage2.Enabled = False
        Me.TPage2.Image = CType(resources.GetObject("TPage2.Image"), System.Drawing.Image)
        Me.TPage2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TPage2.Name = "TPage2"
        Me.TPage2.Size = New System.Drawing.Size(26, 32)
        Me.TPage2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TPage2.ToolTipText = "下一页"
        '
        'SendLEDTool
        '
        Me.SendLEDTool.AutoSize = False
        Me.SendLEDTool.Image = CType(resources.GetObject("SendLEDTool.Image"), System.Drawing.Image)
        Me.SendLEDTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SendLEDTool.Name = "SendLEDTool"
        Me.SendLEDTool.Size = New System.Drawing.Size(45, 35)
        Me.SendLEDTool.Text = "发送"
        Me.SendLEDTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Exit2
        '
        Me.Exit2.AutoSize = False
        Me.Exit2.Image = CType(resources.GetObject("Exit2.Image"), System.Drawing.Image)
        Me.Exit2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Exit2.Name = "Exit2"
        Me.Exit2.Size = New System.Drawing.Size(45, 35)
        Me.Exit2.Text = "退出"
        Me.Exit2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'NewFile1
        '
        Me.NewFile1.Image = CType(resources.GetObject("NewFile1.Image"), System.Drawing.Image)
        Me.NewFile1.Name = "NewFile1"
        Me.NewFile1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewFile1.Size = New System.Drawing.Size(157, 22)
        Me.NewFile1.Text = "新建(&N)"
        '
        'OpenFile1
        '
        Me.OpenFile1.Image = CType(resources.GetObject("OpenFile1.Image"), System.Drawing.Image)
        Me.OpenFile1.Name = "OpenFile1"
        Me.OpenFile1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenFile1.Size = New System.Drawing.Size(157, 22)
        Me.OpenFile1.Text = "打开(&O)"
        '
        'SaveFile1
        '
        Me.SaveFile1.Image = CType(resources.GetObject("SaveFile1.Image"), System.Drawing.Image)
        Me.SaveFile1.Name = "SaveFile1"
        Me.SaveFile1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveFile1.Size = New System.Drawing.Size(157, 22)
        Me.SaveFile1.Text = "保存(&S)"
        '
        'asSaveFile1
        '
        Me.asSaveFile1.Image = CType(resources.GetObject("asSaveFile1.Image"), System.Drawing.Image)
        Me.asSaveFile1.Name = "asSaveFile1"
        Me.asSaveFile1.Size = New System.Drawing.Size(157, 22)
        Me.asSaveFile1.Text = "另存为..."
        '
        'Exte1
        '
        Me.Exte1.Image = CType(resources.GetObject("Exte1.Image"), System.Drawing.Image)
        Me.Exte1.Name = "Exte1"
        Me.Exte1.Size = New System.Drawing.Size(157, 22)
        Me.Exte1.Text = "退出(&X)"
        '
        'ToolS2
        '
        Me.ToolS2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.STYL2, Me.STYL3, Me.STYL4, Me.ToolStripSeparator7, Me.STYL1})
        Me.ToolS2.Image = CType(resources.GetObject("ToolS2.Image"), System.Drawing.Image)
        Me.ToolS2.Name = "ToolS2"
        Me.ToolS2.Size = New System.Drawing.Size(122, 22)
        Me.ToolS2.Text = "预览设置"
        '
        'STYL2
        '
        Me.STYL2.Name = "STYL2"
        Me.STYL2.Size = New System.Drawing.Size(110, 22)
        Me.STYL2.Text = "X2"
        '
        'STYL3
        '
        Me.STYL3.Name = "STYL3"
        Me.STYL3.Size = New System.Drawing.Size(110, 22)
        Me.STYL3.Text = "X3"
        '
        'STYL4
        '
        Me.STYL4.Name = "STYL4"
        Me.STYL4.Size = New System.Drawing.Size(110, 22)
        Me.STYL4.Text = "X4"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(107, 6)
        '
        'STYL1
        '
        Me.STYL1.Name = "STYL1"
        Me.STYL1.Size = New System.Drawing.Size(110, 22)
        Me.STYL1.Text = "不显示"
        '
        'SendledTool2
        '
        Me.SendledTool2.Image = CType(resources.GetObject("SendledTool2.Image"), System.Drawing.Image)
        Me.SendledTool2.Name = "SendledTool2"
        Me.SendledTool2.Size = New System.Drawing.Size(175, 22)
        Me.SendledTool2.Text = "发送当前屏数据(&D)"
        '
        'AT0
        '
        Me.AT0.Image = CType(resources.GetObject("AT0.Image"), System.Drawing.Image)
        Me.AT0.Name = "AT0"
        Me.AT0.Size = New System.Drawing.Size(98, 22)
        Me.AT0.Text = "随机"
        '
        'AT1
        '
        Me.AT1.Image = CType(resources.GetObject("AT1.Image"), System.Drawing.Image)
        Me.AT1.Name = "AT1"
        Me.AT1.Size = New System.Drawing.Size(98, 22)
        Me.AT1.Text = "立即"
        '
        'YDTool
        '
        Me.YDTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AT2, Me.AT30, Me.AT3, Me.AT4, Me.AT5, Me.AT6, Me.AT7})
        Me.YDTool.Image = CType(resources.GetObject("YDTool.Image"), System.Drawing.Image)
        Me.YDTool.Name = "YDTool"
        Me.YDTool.Size = New System.Drawing.Size(98, 22)
        Me.YDTool.Text = "移动"
        '
        'AT2
        '
        Me.AT2.Image = CType(resources.GetObject("AT2.Image"), System.Drawing.Image)
        Me.AT2.Name = "AT2"
        Me.AT2.Size = New System.Drawing.Size(122, 22)
        Me.AT2.Text = "连续左移"
        '
        'AT30
        '
        Me.AT30.Image = CType(resources.GetObject("AT30.Image"), System.Drawing.Image)
        Me.AT30.Name = "AT30"
        Me.AT30.Size = New System.Drawing.Size(122, 22)
        Me.AT30.Text = "连续右移"
        '
        'AT3
        '
        Me.AT3.Image = CType(resources.GetObject("AT3.Image"), System.Drawing.Image)
        Me.AT3.Name = "AT3"
        Me.AT3.Size = New System.Drawing.Size(122, 22)
        Me.AT3.Text = "连续上移"
        '
        'AT4
        '
        Me.AT4.Image = CType(resources.GetObject("AT4.Image"), System.Drawing.Image)
        Me.AT4.Name = "AT4"
        Me.AT4.Size = New System.Drawing.Size(122, 22)
        Me.AT4.Text = "左移"
        '
        'AT5
        '
        Me.AT5.Image = CType(resources.GetObject("AT5.Image"), System.Drawing.Image)
        Me.AT5.Name = "AT5"
        Me.AT5.Size = New System.Drawing.Size(122, 22)
        Me.AT5.Text = "右移"
        '
        'AT6
        '
        Me.AT6.Image = CType(resources.GetObject("AT6.Image"), System.Drawing.Image)
        Me.AT6.Name = "AT6"
        Me.AT6.Size = New System.Drawing.Size(122, 22)
        Me.AT6.Text = "上移"
        '
        'AT7
        '
        Me.AT7.Image = CType(resources.GetObject("AT7.Image"), System.Drawing.Image)
        Me.AT7.Name = "AT7"
        Me.AT7.Size = New System.Drawing.Size(122, 22)
        Me.AT7.Text = "下移"
        '
        'ZKTool
        '
        Me.ZKTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AT8, Me.AT9})
        Me.ZKTool.Image = CType(resources.GetObject("ZKTool.Image"), System.Drawing.Image)
        Me.ZKTool.Name = "ZKTool"
        Me.ZKTool.Size = New System.Drawing.Size(98, 22)
        Me.ZKTool.Text = "展开"
        '
        'AT8
        '
        Me.AT8.Image = CType(resources.GetObject("AT8.Image"), System.Drawing.Image)
        Me.AT8.Name = "AT8"
        Me.AT8.Size = New System.Drawing.Size(122, 22)
        Me.AT8.Text = "水平展开"
        '
        'AT9
        '
        Me.AT9.Image = CType(resources.GetObject("AT9.Image"), System.Drawing.Image)
        Me.AT9.Name = "AT9"
        Me.AT9.Size = New System.Drawing.Size(122, 22)
        Me.AT9.Text = "垂直展开"
        '
        'FGTool
        '
        Me.FGTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AT10, Me.AT11, Me.AT12, Me.AT13, Me.AT14, Me.AT15, Me.AT16, Me.AT17})
        Me.FGTool.Image = CType(resources.GetObject("FGTool.Image"), System.Drawing.Image)
        Me.FGTool.Name = "FGTool"
        Me.FGTool.Size = New System.Drawing.Size(98, 22)
        Me.FGTool.Text = "覆盖"
        '
        'AT10
        '
        Me.AT10.Image = CType(resources.GetObject("AT10.Image"), System.Drawing.Image)
        Me.AT10.Name = "AT10"
        Me.AT10.Size = New System.Drawing.Size(170, 22)
        Me.AT10.Text = "左覆盖"
        '
        'AT11
        '
        Me.AT11.Image = CType(resources.GetObject("AT11.Image"), System.Drawing.Image)
        Me.AT11.Name = "AT11"
        Me.AT11.Size = New System.Drawing.Size(170, 22)
        Me.AT11.Text = "右覆盖"
        '
        'AT12
        '
        Me.AT12.Image = CType(resources.GetObject("AT12.Image"), System.Drawing.Image)
        Me.AT12.Name = "AT12"
        Me.AT12.Size = New System.Drawing.Size(170, 22)
        Me.AT12.Text = "上覆盖"
        '
        'AT13
        '
        Me.AT13.Image = CType(resources.GetObject("AT13.Image"), System.Drawing.Image)
        Me.AT13.Name = "AT13"
        Me.AT13.Size = New System.Drawing.Size(170, 22)
        Me.AT13.Text = "下覆盖"
        '
        'AT14
        '
        Me.AT14.Image = CType(resources.GetObject("AT14.Image"), System.Drawing.Image)
        Me.AT14.Name = "AT14"
        Me.AT14.Size = New System.Drawing.Size(170, 22)
        Me.AT14.Text = "水平由外向内覆盖"
        '
        'AT15
        '
        Me.AT15.Image = CType(resources.GetObject("AT15.Image"), System.Drawing.Image)
        Me.AT15.Name = "AT15"
        Me.AT15.Size = New System.Drawing.Size(170, 22)
        Me.AT15.Text = "水平由内向外覆盖"
        '
        'AT16
        '
        Me.AT16.Image = CType(resources.GetObject("AT16.Image"), System.Drawing.Image)
        Me.AT16.Name = "AT16"
        Me.AT16.Size = New System.Drawing.Size(170, 22)
        Me.AT16.Text = "垂直由外向内覆盖"
        '
        'AT17
        '
        Me.AT17.Image = CType(resources.GetObject("AT17.Image"), System.Drawing.Image)
        Me.AT17.Name = "AT17"
        Me.AT17.Size = New System.Drawing.Size(170, 22)
        Me.AT17.Text = "垂直由内向外覆盖"
        '
        'QTTool
        '
        Me.QTTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AT18, Me.AT19})
        Me.QTTool.Image = CType(resources.GetObject("QTTool.Image"), System.Drawing.Image)
        Me.QTTool.Name = "QTTool"
        Me.QTTool.Size = New System.Drawing.Size(98, 22)
        Me.QTTool.Text = "其他"
        '
        'AT18
        '
        Me.AT18.Image = CType(resources.GetObject("AT18.Image"), System.Drawing.Image)
        Me.AT18.Name = "AT18"
        Me.AT18.Size = New System.Drawing.Size(98, 22)
        Me.AT18.Text = "飘雪"
        '
        'AT19
        '
        Me.AT19.Image = CType(resources.GetObject("AT19.Image"), System.Drawing.Image)
        Me.AT19.Name = "AT19"
        Me.AT19.Size = New System.Drawing.Size(98, 22)
        Me.AT19.Text = "闪烁"
        '
        'WRTF1
        '
        Me.WRTF1.Image = CType(resources.GetObject("WRTF1.Image"), System.Drawing.Image)
        Me.WRTF1.Name = "WRTF1"
        Me.WRTF1.Size = New System.Drawing.Size(152, 22)
        Me.WRTF1.Text = "RTF节目"
        '
        'PICTool1
        '
        Me.PICTool1.Image = CType(resources.GetObject("PICTool1.Image"), System.Drawing.Image)
        Me.PICTool1.Name = "PICTool1"
        Me.PICTool1.Size = New System.Drawing.Size(152, 22)
        Me.PICTool1.Text = "图片"
        '
        'GIFTool
        '
        Me.GIFTool.Image = CType(resources.GetObject("GIFTool.Image"), System.Drawing.Image)
        Me.GIFTool.Name = "GIFTool"
        Me.GIFTool.Size = New System.Drawing.Size(152, 22)
        Me.GIFTool.Text = "GIF动画"
        '
        'DelTool4
        '
        Me.DelTool4.Image = CType(resources.GetObject("DelTool4.Image"), System.Drawing.Image)
        Me.DelTool4.Name = "DelTool4"
        Me.DelTool4.Size = New System.Drawing.Size(152, 22)
        Me.DelTool4.Text = "Del..."
        '
        'S1Tool
        '
        Me.S1Tool.Image = CType(resources.GetObject("S1Tool.Image"), System.Drawing.Image)
        Me.S1Tool.Name = "S1Tool"
        Me.S1Tool.Size = New System.Drawing.Size(125, 22)
        Me.S1Tool.Text = "1档(最快)"
        '
        'S2Tool
        '
        Me.S2Tool.Image = CType(resources.GetObject("S2Tool.Image"), System.Drawing.Image)
        Me.S2Tool.Name = "S2Tool"
        Me.S2Tool.Size = New System.Drawing.Size(125, 22)
        Me.S2Tool.Text = "2档"
        '
        'S3Tool
        '
        Me.S3Tool.Image = CType(resources.GetObject("S3Tool.Image"), System.Drawing.Image)
        Me.S3Tool.Name = "S3Tool"
        Me.S3Tool.Size = New System.Drawing.Size(125, 22)
        Me.S3Tool.Text = "3档"
        '
        'S4Tool
        '
        Me.S4Tool.Image = CType(resources.GetObject("S4Tool.Image"), System.Drawing.Image)
        Me.S4Tool.Name = "S4Tool"
        Me.S4Tool.Size = New System.Drawing.Size(125, 22)
        Me.S4Tool.Text = "4档"
        '
        'S5Tool
        '
        Me.S5Tool.Image = CType(resources.GetObject("S5Tool.Image"), System.Drawing.Image)
        Me.S5Tool.Name = "S5Tool"
        Me.S5Tool.Size = New System.Drawing.Size(125, 22)
        Me.S5Tool.Text = "5档"
        '
        'S6Tool
        '
        Me.S6Tool.Image = CType(resources.GetObject("S6Tool.Image"), System.Drawing.Image)
        Me.S6Tool.Name = "S6Tool"
        Me.S6Tool.Size = New System.Drawing.Size(125, 22)
        Me.S6Tool.Text = "6档(最慢)"
        '
        'ST1Tool
        '
        Me.ST1Tool.Image = CType(resources.GetObject("ST1Tool.Image"), System.Drawing.Image)
        Me.ST1Tool.Name = "ST1Tool"
        Me.ST1Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST1Tool.Text = "0S"
        '
        'ST2Tool
        '
        Me.ST2Tool.Image = CType(resources.GetObject("ST2Tool.Image"), System.Drawing.Image)
        Me.ST2Tool.Name = "ST2Tool"
        Me.ST2Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST2Tool.Text = "1S"
        '
        'ST3Tool
        '
        Me.ST3Tool.Image = CType(resources.GetObject("ST3Tool.Image"), System.Drawing.Image)
        Me.ST3Tool.Name = "ST3Tool"
        Me.ST3Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST3Tool.Text = "2S"
        '
        'ST4Tool
        '
        Me.ST4Tool.Image = CType(resources.GetObject("ST4Tool.Image"), System.Drawing.Image)
        Me.ST4Tool.Name = "ST4Tool"
        Me.ST4Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST4Tool.Text = "3S"
        '
        'ST5Tool
        '
        Me.ST5Tool.Image = CType(resources.GetObject("ST5Tool.Image"), System.Drawing.Image)
        Me.ST5Tool.Name = "ST5Tool"
        Me.ST5Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST5Tool.Text = "4S"
        '
        'ST6Tool
        '
        Me.ST6Tool.Image = CType(resources.GetObject("ST6Tool.Image"), System.Drawing.Image)
        Me.ST6Tool.Name = "ST6Tool"
        Me.ST6Tool.Size = New System.Drawing.Size(120, 22)
        Me.ST6Tool.Text = "5S"
        '
        'ToolNew1
        '
        Me.ToolNew1.Image = CType(resources.GetObject("ToolNew1.Image"), System.Drawing.Image)
        Me.ToolNew1.Name = "ToolNew1"
        Me.ToolNew1.Size = New System.Drawing.Size(102, 22)
        Me.ToolNew1.Text = "新建"
        '
        'SetTool1
        '
        Me.SetTool1.Image = CType(resources.GetObject("SetTool1.Image"), System.Drawing.Image)
        Me.SetTool1.Name = "SetTool1"
        Me.SetTool1.Size = New System.Drawing.Size(102, 22)
        Me.SetTool1.Text = "设置"
        '
        'Del1
        '
        Me.Del1.Image = CType(resources.GetObject("Del1.Image"), System.Drawing.Image)
        Me.Del1.Name = "Del1"
        Me.Del1.Size = New System.Drawing.Size(102, 22)
        Me.Del1.Text = "Del..."
        '
        'F1Tool
        '
        Me.F1Tool.Image = CType(resources.GetObject("F1Tool.Image"), System.Drawing.Image)
        Me.F1Tool.Name = "F1Tool"
        Me.F1Tool.Size = New System.Drawing.Size(167, 22)
        Me.F1Tool.Text = "无"
        '
        'F2Tool
        '
        Me.F2Tool.Image = CType(resources.GetObject("F2Tool.Image"), System.Drawing.Image)
        Me.F2Tool.Name = "F2Tool"
        Me.F2Tool.Size = New System.Drawing.Size(167, 22)
        Me.F2Tool.Text = "随机"
        '
        'F3Tool
        '
        Me.F3Tool.Image = CType(resources.GetObject("F3Tool.Image"), System.Drawing.Image)
        Me.F3Tool.Name = "F3Tool"
        Me.F3Tool.Size = New System.Drawing.Size(167, 22)
        Me.F3Tool.Text = "固定实线"
        '
        'F4Tool
        '
        Me.F4Tool.Image = CType(resources.GetObject("F4Tool.Image"), System.Drawing.Image)
        Me.F4Tool.Name = "F4Tool"
        Me.F4Tool.Size = New System.Drawing.Size(167, 22)
        Me.F4Tool.Text = "虚线旋转(R)"
        '
        'F5Tool
        '
        Me.F5Tool.Image = CType(resources.GetObject("F5Tool.Image"), System.Drawing.Image)
        Me.F5Tool.Name = "F5Tool"
        Me.F5Tool.Size = New System.Drawing.Size(167, 22)
        Me.F5Tool.Text = "虚线旋转(RGY)"
        '
        'F6Tool
        '
        Me.F6Tool.Image = CType(resources.GetObject("F6Tool.Image"), System.Drawing.Image)
        Me.F6Tool.Name = "F6Tool"
        Me.F6Tool.Size = New System.Drawing.Size(167, 22)
        Me.F6Tool.Text = "2点虚线旋转(R)"
        '
        'F7Tool
        '
        Me.F7Tool.Image = CType(resources.GetObject("F7Tool.Image"), System.Drawing.Image)
        Me.F7Tool.Name = "F7Tool"
        Me.F7Tool.Size = New System.Drawing.Size(167, 22)
        Me.F7Tool.Text = "2点虚线旋转(RG)"
        '
        'TimeTool
        '
        Me.TimeTool.Image = CType(resources.GetObject("TimeTool.Image"), System.Drawing.Image)
        Me.TimeTool.Name = "TimeTool"
        Me.TimeTool.Size = New System.Drawing.Size(121, 22)
        Me.TimeTool.Text = "计时"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(619, 446)
        Me.Controls.Add(Me.SendRTF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PilText)
        Me.Controls.Add(Me.ActPil1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.RTF_FX2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Ri1)
        Me.Controls.Add(Me.RTF_FX1)
        Me.Controls.Add(Me.RTF1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.RTF_FX3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.RTYL2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StS1)
        Me.Controls.Add(Me.Top1)
        Me.Controls.Add(Me.MeS1)
        Me.Controls.Add(Me.Label11)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MeS1
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MiniLED Display"
        Me.MeS1.ResumeLayout(False)
        Me.MeS1.PerformLayout()
        Me.Top1.ResumeLayout(False)
        Me.Top1.PerformLayout()
        Me.StS1.ResumeLayout(False)
        Me.StS1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Tool1.ResumeLayout(False)
        Me.Tool1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Tool5.ResumeLayout(False)
        Me.Tool5.PerformLayout()
        Me.Tool4.ResumeLayout(False)
        Me.Tool4.PerformLayout()
        Me.Tool3.ResumeLayout(False)
        Me.Tool3.PerformLayout()
        Me.Tool2.ResumeLayout(False)
        Me.Tool2.PerformLayout()
        Me.CTA1.ResumeLayout(False)
        Me.CTR1.ResumeLayout(False)
        Me.CTS1.ResumeLayout(False)
        Me.CTT1.ResumeLayout(False)
        Me.CEM1.ResumeLayout(False)
        Me.CTF1.ResumeLayout(False)
        CType(Me.ActPil1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
