' Sets up a dialog for dividing an LED display of LED_X by LED_Y into two or three FX areas, each
' given by two corner coordinates. On load it applies localized texts and one shared font, sizes
' itself and its preview to the display, and then either restores existing FX settings from
' MainForm's RTF_FX1 to RTF_FX3 text into FX_Size, FX_Ci and FX_Now, or shows the empty setup
' panel Pan1. MainForm is re-enabled when this form closes. NEW_Data_BMP copies an image from
' MainForm.SysI into one of MainForm's TR picture boxes.
Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

    Private Sub FXForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Every close path, including Button3, runs this handler, so MainForm gets control back
        ' however the dialog is dismissed.
        MainForm.Enabled = True
    End Sub

    Function FXForm_ini() As Integer
        Dim SmaFont As Font
        ' The point size comes from Button1's current font; storing it in Int16 rounds a
        ' fractional size to a whole number.
        Dim SiCH As Int16 = Button1.Font.Size
        ' InStr returns a position above zero when the language file path contains "Korean", which
        ' selects the other font face.
        If InStr(LanguageFile, "Korean") Then
            SmaFont = New Font("宋体", SiCH)
        Else
            SmaFont = New Font("Arial", SiCH)
        End If
        GroupBox1.Text = GetINI("TimerForm", "TIRLABEL3", "", LanguageFile)
        GroupBox2.Text = GetINI("TimerForm", "TIRLABEL4", "", LanguageFile)
        ' Label1 reuses the same TIRLABEL4 text as GroupBox2, with a "1." prefix.
        Label1.Text = "1." & GetINI("TimerForm", "TIRLABEL4", "", LanguageFile)
        Label2.Text = GetINI("TimerForm", "TIRLABEL5", "", LanguageFile)
        Button1.Text = "<<" & GetINI("TimerForm", "TIRLABEL6", "", LanguageFile)
        Button2.Text = GetINI("TimerForm", "TIRLABEL7", "", LanguageFile) & ">>"
        ' All three radio captions come from TIRLABEL8 and differ only by their numeral suffix.
        Radi1.Text = GetINI("TimerForm", "TIRLABEL8", "", LanguageFile) & " I"
        Radi2.Text = GetINI("TimerForm", "TIRLABEL8", "", LanguageFile) & " II"
        Radi3.Text = GetINI("TimerForm", "TIRLABEL8", "", LanguageFile) & " III"
        GroupBox1.Font = SmaFont
        GroupBox2.Font = SmaFont
        Label1.Font = SmaFont
        Label2.Font = SmaFont
        Button1.Font = SmaFont
        Button2.Font = SmaFont
        Radi1.Font = SmaFont
        Radi2.Font = SmaFont
        Radi3.Font = SmaFont
    End Function

    Private Sub FXForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xx, yy As Int16
        ' Texts and fonts are applied before any sizing, because the sizes below do not depend on
        ' them.
        FXForm_ini()
        xx = 0
        yy = 0
        ' FX_Seting starts False and becomes True only when saved FX text is found below.
        FX_Seting = False
        Me.Height = 307
        Me.Width = 485
        Me.Top = MainForm.Top + 40
        ' This centers the dialog horizontally over MainForm, 40 pixels below its top edge.
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        GroupBox2.Width = 348
        Pan2.Top = Pan1.Top
        Pan2.Left = Pan1.Left - 10

        ' The trackbars step in blocks of 8 LEDs, so a 128 by 32 display gives maxima of 16 and 4.
        TraX.Maximum = LED_X / 8
        TraY.Maximum = LED_Y / 8
        Pi1.Width = LED_X + 10
        Pi1.Height = LED_Y + 8
        ' The preview is 10 wide and 8 tall beyond the display and is centered horizontally in
        ' Pan2.
        Pi1.Left = Pan2.Width / 2 - Pi1.Width / 2

        '============ FX读取执行==================
        Debug.Print(MainForm.RTF_FX1.Text)
        If MainForm.RTF_FX1.Text <> "" Then
            FX_Seting = True 'FX已经建立
            Pan1.Hide()
            Pan2.Show()
            Button1.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = True
            ' Character 2 of RTF_FX1 holds the index later passed to FX_Data.
            FX_Now = Mid(MainForm.RTF_FX1.Text, 2, 1)
            ini_FX = False
            ' Character 1 is the number of areas. Characters 3 to 5 and 6 to 7 are the first
            ' corner's X and Y, and 8 to 10 and 11 to 12 are the second corner's; each text box
            ' fills four FX_Size slots in that order.
            If Mid(MainForm.RTF_FX1.Text, 1, 1) = 2 Then
                Radi1.Enabled = True
                FX_Ci = 2
                FX_Size(0) = Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
                FX_Size(1) = Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
                FX_Size(2) = Val(Mid(MainForm.RTF_FX1.Text, 8, 3))
                FX_Size(3) = Val(Mid(MainForm.RTF_FX1.Text, 11, 2))

                FX_Size(4) = Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
                FX_Size(5) = Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
                FX_Size(6) = Val(Mid(MainForm.RTF_FX2.Text, 8, 3))
                FX_Size(7) = Val(Mid(MainForm.RTF_FX2.Text, 11, 2))

                ' The label shows the area's size as the corner difference; for example,
                ' "210000012816" gives X:128,Y:16.
                xx = Val(Mid(MainForm.RTF_FX1.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
                yy = Val(Mid(MainForm.RTF_FX1.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
                Lab1.Text = "X:" & xx & ",Y:" & yy
                Radi2.Enabled = True
                xx = Val(Mid(MainForm.RTF_FX2.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
                yy = Val(Mid(MainForm.RTF_FX2.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
                Lab2.Text = "X:" & xx & ",Y:" & yy
                ' With only two areas, the third choice is disabled and its label is blanked.
                Radi3.Enabled = False
                Lab3.Text = " "
            ElseIf Mid(MainForm.RTF_FX1.Text, 1, 1) = 3 Then
                Radi1.Enabled = True
                FX_Ci = 3
                FX_Size(0) = Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
                FX_Size(1) = Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
                FX_Size(2) = Val(Mid(MainForm.RTF_FX1.Text, 8, 3))
                FX_Size(3) = Val(Mid(MainForm.RTF_FX1.Text, 11, 2))

                FX_Size(4) = Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
                FX_Size(5) = Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
                FX_Size(6) = Val(Mid(MainForm.RTF_FX2.Text, 8, 3))
                FX_Size(7) = Val(Mid(MainForm.RTF_FX2.Text, 11, 2))

                FX_Size(8) = Val(Mid(MainForm.RTF_FX3.Text, 3, 3))
                FX_Size(9) = Val(Mid(MainForm.RTF_FX3.Text, 6, 2))
                FX_Size(10) = Val(Mid(MainForm.RTF_FX3.Text, 8, 3))
                FX_Size(11) = Val(Mid(MainForm.RTF_FX3.Text, 11, 2))

                xx = Val(Mid(MainForm.RTF_FX1.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
                yy = Val(Mid(MainForm.RTF_FX1.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
                Lab1.Text = "X:" & xx & ",Y:" & yy
                Radi2.Enabled = True
                xx = Val(Mid(MainForm.RTF_FX2.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
                yy = Val(Mid(MainForm.RTF_FX2.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
                Lab2.Text = "X:" & xx & ",Y:" & yy
                Radi3.Enabled = True
                xx = Val(Mid(MainForm.RTF_FX3.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX3.Text, 3, 3))
                yy = Val(Mid(MainForm.RTF_FX3.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX3.Text, 6, 2))
                Lab3.Text = "X:" & xx & ",Y:" & yy
            End If
            ' ini_FX stays False while the radio buttons are set and turns True just before
            ' FX_Data runs for the stored index.
            Radi1.Checked = True
            ini_FX = True
            FX_Data(FX_Now)
            Button2.Text = "OK"
        Else
            ' Ra6 and Ra7 are enabled only for a display 32 LEDs high.
            If LED_Y = 32 Then
                Ra6.Enabled = True
                Ra7.Enabled = True
            End If
            Button1.Enabled = False
            Pan2.Hide()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Function NEW_Data_BMP(ByVal i As Int16, ByVal X As Int16) As Int16
        ' Values 1 to 4 select TR1 to TR4, and any other value falls through to TR5; X indexes
        ' MainForm.SysI.Images.
        If i = 1 Then
            MainForm.TR1.Image = MainForm.SysI.Images(X)
        ElseIf i = 2 Then
            MainForm.TR2.Image = MainForm.SysI.Images(X)
        ElseIf i = 3 Then
            MainForm.TR3.Image = MainForm.SysI.Images(X)
        ElseIf i = 4 Then
            MainForm.TR4.Image = MainForm.SysI.Images(X)
        Else
            MainForm.TR5.Image = MainForm.SysI.Images(X)
        End If
    End Function
End Class
