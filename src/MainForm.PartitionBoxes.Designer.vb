Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents AT18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AT2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AT3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AT19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActPil1 As System.Windows.Forms.PictureBox
    Friend WithEvents ComSP1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LTOOLS0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Type1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComTool1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FindLEDTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents S7Other As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents OtherT1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TA1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TA3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TA4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel11 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel12 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel13 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel14 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel15 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel16 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel17 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel18 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel19 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel20 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CEM1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolNew1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Del1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIFTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pic13 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic12 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic11 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic53 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic52 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic51 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic43 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic42 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic41 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic33 As System.Windows.Forms.PictureBox

End Class
