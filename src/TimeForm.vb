''' <summary>
''' A dialog for choosing the font size and colour of a clock ("00:00") shown in the active display
''' area, previewing the choice and writing it into that area's record text on the main form. Load
''' reads the area's width and height from fixed character positions of the record in
''' MainForm.RTF_FX1, RTF_FX2 or RTF_FX3 (picked by FX_Now), fills the colour list and restores any
''' earlier "[TIM0]" settings. Changing either list redraws the preview through SY_Time. Button4
''' rewrites the record's header flags, stores a "[TIM0]" block after the 35-character header,
''' saves, renders the clock on the main form and closes; Button1 and Button3 close without saving.
''' </summary>
Public Class TimeForm
    ''' <summary>
    ''' Digit taken from character 13 of the area record, read in Load and again in Button4.
    ''' </summary>
    Dim Hong As Integer
    ''' <summary>
    ''' Area width in pixels, capped at 288 in Load; also the width used for the final render.
    ''' </summary>
    Private XXX As Integer
    Private YYY As Integer
    Private KS_ini As Boolean = False

    ''' <summary>
    ''' Renders "00:00" onto a bitmap two pixels wider each side than the area (XXX + 4 by YYY),
    ''' shows a 1.5x enlarged copy in PictureBox1 and returns the unscaled bitmap. XXX and YYY must
    ''' already be set, which Load does before selecting any list item.
    ''' </summary>
    Public Function SY_Time() As Bitmap
        Dim c1 As Color
        Dim Fon As System.Drawing.Font
        Dim bmp As Bitmap = New Bitmap(XXX + 4, YYY)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim p0 As Point = New Point(0, 0)

        ' Index 0 is "8X8" and gets size 8; any other index ("8X16") gets size 12.
        If Font1.SelectedIndex = 0 Then
            Fon = New Font("Arial", 8)
        Else
            Fon = New Font("Arial", 12)
        End If
        c1 = Color_Data_TXT_TWD(Color1.SelectedIndex)

        TextRenderer.DrawText(g, "00:00", Fon, p0, c1)
        g.Dispose()
        Fon.Dispose()

        ' The 1.5 factor matches the PictureBox1 size set in Load (XXX * 1.5 + 4).
        Dim img As Bitmap = New Bitmap(bmp, bmp.Width * 1.5, bmp.Height * 1.5)
        Pil_Show(PictureBox1, img)
        Return bmp
    End Function

    Private Sub TimeForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Gives control back to the main form, whatever button closed this dialog.
        MainForm.Enabled = True
        MainForm.Pic1.Focus()
    End Sub


    ''' <summary>
    ''' Owner-draws each colour entry as its swatch image from Colorim rather than as text.
    ''' </summary>
    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal die As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem


        Dim senderComboBox As ComboBox = CType(sender, ComboBox)
        Dim backgroundBrush As Brush
        Dim foregroundBrush As Brush
        Dim g As Drawing.Graphics
        Dim tst As Rectangle

        ' Index -1 means no item to draw, such as the empty edit area.
        If die.Index = -1 Then
            Exit Sub
        End If

        If sender Is Nothing Then
            Exit Sub
        End If

        die.DrawBackground()
        die.DrawFocusRectangle()
        g = die.Graphics
        tst = die.Bounds
        ' The swatch is inset 2 pixels, drawn 26 pixels narrower than the combo box and 3 pixels
        ' shorter than the item.
        tst.Offset(2, 2)
        tst.Width = Color1.Width - 26
        tst.Height = tst.Height - 3
        g.DrawImage(Colorim(die.Index), tst)

    End Sub

    ''' <summary>
    ''' Loads the captions from the language file and gives the group box and both labels a font at
    ''' the size of MainForm.FileTool's font, truncated to a whole number by the Short.
    ''' </summary>
    Function TimeForm_ini() As Short
        Dim FF As Font
        Dim ZZ_Size As Short

        Me.GB1.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)

        Me.Label1.Text = GetINI("TimerForm", "TIRLABEL1", "", LanguageFile)
        Me.Label2.Text = GetINI("TimerForm", "TIRLABEL2", "", LanguageFile)

        ZZ_Size = MainForm.FileTool.Font.Size

        ' A language file path containing "Korean" selects the other named font; every other
        ' language uses Arial.
        If InStr(LanguageFile, "Korean") Then
            FF = New System.Drawing.Font("宋体", ZZ_Size)
        Else
            FF = New System.Drawing.Font("Arial", ZZ_Size)
        End If

        Me.GB1.Font = FF
        Me.Label1.Font = FF
        Me.Label2.Font = FF

    End Function

    Private Sub TimeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim T1 As String
        Dim T2 As String
        Dim ZA As Short
        Dim t7, t6 As String

        TimeForm_ini()

        KS_ini = False
        Dim now_year As String = Mid(Now.Year, 3, 2)
        Dim now_Mont As String = Now.Month
        Dim now_day As String = Now.Day
        Dim i As Integer
        Dim j As Integer

        If Val(now_Mont) < 10 Then now_Mont = "0" & now_Mont
        If Val(now_day) < 10 Then now_day = "0" & now_day

        ' "RB" displays get seven colour swatches; any other type gets three, which limits the
        ' colour indexes Button4 can store.
        If LED_Type = "RB" Then
            For i = 0 To 6
                Colorim(i) = RTFForm.RGBImage.Images(i)
                Color1.Items.Add(Colorim(i))
            Next i
        Else
            For j = 0 To 2
                Colorim(j) = Ycolor.Images(j)
                Color1.Items.Add(Colorim(j))
            Next j
        End If
        ' Places the dialog 40 pixels below the main form's top, centred horizontally over it.
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        t7 = "" : T1 = ""
        If FX_Now = 1 Then
            t7 = MainForm.RTF_FX1.Text
        ElseIf FX_Now = 2 Then
            t7 = MainForm.RTF_FX2.Text
        ElseIf FX_Now = 3 Then
            t7 = MainForm.RTF_FX3.Text
        End If

        ' A non-empty result means the record already holds a "[TIM0]" block whose settings are
        ' restored below.
        T1 = RTF_Find(t7, "[TIM0]")
        Font1.Items.Clear()
        ' Width is the number at characters 8-10 minus the one at 3-5; e.g. "000" and "064" give
        ' 64. Height is characters 11-12 minus 6-7.
        XXX = Val(Mid(t7, 8, 3) - Mid(t7, 3, 3))
        ZA = Val(Mid(t7, 11, 2) - Mid(t7, 6, 2))
        YYY = ZA
        Dim sp0 As Short

        If XXX > 288 Then XXX = 288

        PictureBox1.Width = XXX * 1.5 + 4
        PictureBox1.Height = ZA * 1.5 + 4


        sp0 = Val(Mid(t7, 13, 1))
        Hong = sp0
        Font1.Items.Add("8X8")
        Font1.Items.Add("8X16")

        If T1 <> "" Then
            ZA = Font1.Items.Count
            ' Button4 writes the block at character 36, so "[TIM0]" fills 36-41, the font index
            ' 42-43 and the colour index 44-45. An index at or past the list's count falls back to
            ' 0.
            sp0 = Mid(t7, 42, 2)
            If sp0 >= ZA Then
                Font1.SelectedIndex = 0
            Else
                Font1.SelectedIndex = sp0
            End If
            ZA = Color1.Items.Count
            sp0 = Mid(t7, 44, 2)
            If sp0 >= ZA Then
                Color1.SelectedIndex = 0
            Else
                Color1.SelectedIndex = sp0
            End If

        Else
            ' With no earlier settings the default is the last font ("8X16") and the first colour.
            Font1.SelectedIndex = Font1.Items.Count - 1
            Color1.SelectedIndex = 0
        End If

        PictureBox1.Top = (GB1.Height - PictureBox1.Height) / 2 + 5
        PictureBox1.Left = (GB1.Width - PictureBox1.Width) / 2
        ' Set only after every list and size above is filled.
        KS_ini = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the chosen font and colour into the active area's record, then redraws that area on
    ''' the main form.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ZX1 As Integer
        Dim yy1 As Integer
        Dim ZZ1 As String = ""

        ZZ1 = "[TIM0]"
        ' The font index is padded to two digits; the colour index is prefixed with one "0",
        ' giving two digits for the at most seven colours. E.g. font 1, colour 2 builds
        ' "[TIM0]0102000[TIM0]".
        If Font1.SelectedIndex < 10 Then
            ZZ1 = ZZ1 & "0" & Font1.SelectedIndex
        Else
            ZZ1 = ZZ1 & Font1.SelectedIndex
        End If

        ZZ1 = ZZ1 & "0" & Color1.SelectedIndex

        ZZ1 = ZZ1 & "00"
        ZZ1 = ZZ1 & "0"
        ZZ1 = ZZ1 & "[TIM0]"

        If FX_Now = 1 Then
            ZX1 = Val(Mid(MainForm.RTF_FX1.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
            yy1 = Val(Mid(MainForm.RTF_FX1.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
            Hong = Val(Mid(MainForm.RTF_FX1.Text, 13, 1))
            ' SelectionStart is zero-based, so these steps set character 14 to "0", 15 to "1",
            ' 16-19 to "0003" and 22 to "1". The integers are converted to text on assignment.
            MainForm.RTF_FX1.SelectionStart = 13
            MainForm.RTF_FX1.SelectionLength = 1
            MainForm.RTF_FX1.SelectedText = 0
            MainForm.RTF_FX1.SelectionStart = 14
            MainForm.RTF_FX1.SelectionLength = 1
            MainForm.RTF_FX1.SelectedText = 1
            MainForm.RTF_FX1.SelectionStart = 15
            MainForm.RTF_FX1.SelectionLength = 4
            MainForm.RTF_FX1.SelectedText = "0003"
            MainForm.RTF_FX1.SelectionStart = 21
            MainForm.RTF_FX1.SelectionLength = 1
            MainForm.RTF_FX1.SelectedText = 1
            ' A record of exactly 35 characters has no block yet, so it is appended; otherwise
            ' everything after the 35-character header is replaced, dropping any old block.
            If MainForm.RTF_FX1.TextLength = 35 Then
                MainForm.RTF_FX1.Text = MainForm.RTF_FX1.Text & ZZ1
            Else
                MainForm.RTF_FX1.SelectionStart = 35
                MainForm.RTF_FX1.SelectionLength = MainForm.RTF_FX1.TextLength - 35
                MainForm.RTF_FX1.SelectedText = ZZ1
            End If

        ElseIf FX_Now = 2 Then
            ZX1 = Val(Mid(MainForm.RTF_FX2.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
            yy1 = Val(Mid(MainForm.RTF_FX2.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
            Hong = Val(Mid(MainForm.RTF_FX2.Text, 13, 1))


            MainForm.RTF_FX2.SelectionStart = 13
            MainForm.RTF_FX2.SelectionLength = 1
            MainForm.RTF_FX2.SelectedText = 0
            MainForm.RTF_FX2.SelectionStart = 14
            MainForm.RTF_FX2.SelectionLength = 1
            MainForm.RTF_FX2.SelectedText = 1
            MainForm.RTF_FX2.SelectionStart = 15
            MainForm.RTF_FX2.SelectionLength = 4
            MainForm.RTF_FX2.SelectedText = "0003"
            MainForm.RTF_FX2.SelectionStart = 21
            MainForm.RTF_FX2.SelectionLength = 1
            MainForm.RTF_FX2.SelectedText = 1
            If MainForm.RTF_FX2.TextLength = 35 Then
                MainForm.RTF_FX2.Text = MainForm.RTF_FX2.Text & ZZ1
            Else
                MainForm.RTF_FX2.SelectionStart = 35
                MainForm.RTF_FX2.SelectionLength = MainForm.RTF_FX2.TextLength - 35
                MainForm.RTF_FX2.SelectedText = ZZ1
            End If
        ElseIf FX_Now = 3 Then
            ZX1 = Val(Mid(MainForm.RTF_FX3.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX3.Text, 3, 3))
            yy1 = Val(Mid(MainForm.RTF_FX3.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX3.Text, 6, 2))
            Hong = Val(Mid(MainForm.RTF_FX3.Text, 13, 1))

            MainForm.RTF_FX3.SelectionStart = 13
            MainForm.RTF_FX3.SelectionLength = 1
            MainForm.RTF_FX3.SelectedText = 0
            MainForm.RTF_FX3.SelectionStart = 14
            MainForm.RTF_FX3.SelectionLength = 1
            MainForm.RTF_FX3.SelectedText = 1
            MainForm.RTF_FX3.SelectionStart = 15
            MainForm.RTF_FX3.SelectionLength = 4
            MainForm.RTF_FX3.SelectedText = "0003"
            MainForm.RTF_FX3.SelectionStart = 21
            MainForm.RTF_FX3.SelectionLength = 1
            MainForm.RTF_FX3.SelectedText = 1
            If MainForm.RTF_FX3.TextLength = 35 Then
                MainForm.RTF_FX3.Text = MainForm.RTF_FX3.Text & ZZ1
            Else
                MainForm.RTF_FX3.SelectionStart = 35
                MainForm.RTF_FX3.SelectionLength = MainForm.RTF_FX3.TextLength - 35
                MainForm.RTF_FX3.SelectedText = ZZ1
            End If

        End If

        ' Runs even when FX_Now is not 1-3, in which case no record was changed.
        RTF_SaveAll()
        MainForm.TA_Picture(LED_No, 0)
        Call MainForm.TS_Picture(LED_No, 3)
        MainForm.Speed_ACTN_True(LED_No, False)
        MainForm.PilText.Text = ""
        MainForm.PilText.SelectAll()
        ' Resets PilText to empty Arial 9 in the chosen colour before the clock image from Time_YL
        ' is handed to Pil_Main.
        MainForm.PilText.SelectionFont = New Font("Arial", 9)

        MainForm.PilText.SelectionColor = Color_Data_TXT_TWD(Color1.SelectedIndex)
        Pil_Main(LED_No, LED_FX_No, Time_YL(XXX, YYY, Font1.SelectedIndex, Color_Data_TXT_TWD(Color1.SelectedIndex)))

        Me.Close()

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires during Load too, when the saved or default index is selected, so the preview is drawn
    ''' on opening.
    ''' </summary>
    Private Sub Font1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Font1.SelectedIndexChanged
        SY_Time()
    End Sub

    Private Sub Color1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color1.SelectedIndexChanged
        SY_Time()
    End Sub
End Class
