''' <summary>
''' The splash shown while the main window loads (MainForm_Load shows it and closes it).
''' </summary>
Public Class LoadForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim Title As New Label
        Title.Dock = DockStyle.Fill
        Title.TextAlign = ContentAlignment.MiddleCenter
        Title.Text = "MiniLED USB HID (WC32) " + BanBengV
        Me.Controls.Add(Title)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Size = New Size(300, 80)
    End Sub

End Class
