''' <summary>
''' The About box: the program's name and version (BanBengV) and an OK button.
''' </summary>
Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OKButton As New Button

    Public Sub New()
        Dim Title As New Label
        Title.Dock = DockStyle.Fill
        Title.TextAlign = ContentAlignment.MiddleCenter
        Title.Text = "MiniLED USB HID (WC32)" & vbCrLf & "Version" + BanBengV
        OKButton.Text = "OK"
        OKButton.Dock = DockStyle.Bottom
        ' Title must be added before OKButton: the control added last is docked first, so the
        ' button takes the bottom strip and Title fills what is left.
        Me.Controls.Add(Title)
        Me.Controls.Add(OKButton)
        ' Pressing Enter clicks OKButton, which closes the box.
        Me.AcceptButton = OKButton
        Me.Text = "About"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(300, 160)
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub AboutBox1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' MainForm is turned back on whichever way the box closes, whether by OK, Enter or the
        ' window's close box.
        MainForm.Enabled = True
    End Sub

End Class
