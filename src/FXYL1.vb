Public Class FXYL1
    Private Declare Function GetSystemMenu Lib "User32" (ByVal hWnd As Integer, ByVal bRevert As Integer) As Integer
    Private Declare Function RemoveMenu Lib "User32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function GetMenuItemCount Lib "User32" (ByVal hMenu As Integer) As Integer
    Const MF_DISABLED = &H2
    Const MF_BYPOSITION = &H400

    Private Sub FXYL1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim hMenu As Integer
            Dim itemcount As Integer
            hMenu = GetSystemMenu(Me.Handle.ToInt32, False) ' 取得MENU的句柄
            itemcount = GetMenuItemCount(hMenu) ' 取得有多少菜单项
            RemoveMenu(hMenu, itemcount - 1, MF_DISABLED Or MF_BYPOSITION) ' 移除最后一个菜单项
        Catch exp As Exception
            ' Any failure while trimming the system menu closes the window before it is sized or
            ' filled.
            Close()
        End Try

        Dim img As Image
        Dim fd As Single
        ' The scale is always two more than YL_FD; for example, YL_FD = 1 gives fd = 3.
        fd = YL_FD + 2

        ' The scale applies to the source size less 2 pixels, and 2 are added back: a
        ' 52-pixel-high FXPil_D at fd = 3 gives (52 - 2) * 3 + 2 = 152.
        PictureBox1.Height = (FXPil_D.Height - 2) * fd + 2
        PictureBox1.Width = (FXPil_D.Width - 2) * fd + 2

        ' The form is 36 pixels taller and 10 wider than the picture box it holds.
        Me.Height = PictureBox1.Height + 36
        Me.Width = PictureBox1.Width + 10

        ' The window's bottom edge is placed at FXPil_D's top, offset by MainForm's top and
        ' Panel1's top.
        Me.Top = MainForm.Top + MainForm.Panel1.Top - Me.Height + FXPil_D.Top
        ' The window is centred on a point 50 pixels left of MainForm's horizontal middle.
        Me.Left = MainForm.Left + MainForm.Width \ 2 - 50 - Me.Width \ 2
        Me.Text = YL_Char

        img = FXPil_D.Image

        If IsNothing(FXPil_D.Image) = False Then
            ' Only when FXPil_D has an image is it copied into a new bitmap enlarged fd times;
            ' otherwise the picture box stays empty.
            PictureBox1.Image = New Bitmap(img, img.Width * fd, img.Height * fd)
        End If
        FXPil_D.Focus() '使放到的组件前台
    End Sub

    Private Sub FXYL1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The scaled copy made on Load belongs to this window only.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
