''' <summary>
''' Modal-style editor that formats rich text in RichTextBox1, previews how it will render in
''' PictureBox1, and on OK writes the result into one of MainForm's RTF_FX1, RTF_FX2 or RTF_FX3
''' boxes, chosen by FX_Now. The font, size, style, colour and alignment handlers change
''' RichTextBox1's selection formatting and then mostly call JM_YL. JM_YL copies either the selected
''' RTF or the text up to the caret into Ric2 and calls RTF_YL, which lays out the lines read back
''' from MainForm.Ri1 and draws them onto a black canvas of FXX_LS by FYY_LS. Nearly every editing
''' handler does nothing unless WDini_Ture is set. Closing the form by any route re-enables
''' MainForm.
''' </summary>
Public Class RTFForm

#Region "Form OnLoad"
    ''' <summary>
    ''' Last RTF fragment pushed into Ric2 for previewing; written by both RichTextBox1_MouseUp and
    ''' JM_YL.
    ''' </summary>
    Dim Rtfstr As String
    ''' <summary>
    ''' Used only by Rotate0_90 to turn degrees into radians.
    ''' </summary>
    Private Const PI As Double = 3.14159265
    Dim YL_ini_Ture As Boolean = False
    Dim LED_Ypian As Integer = 0
    Dim LED_ShuLi_Ture As Boolean = False

    ''' <summary>
    ''' Owner-draws each colour entry as the image Colorim(index), so the list shows swatches
    ''' instead of text.
    ''' </summary>
    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal die As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem
        Dim cmb As System.Windows.Forms.ComboBox
        Dim Buff As Graphics
        Dim chk_Rect As Rectangle

        cmb = CType(sender, System.Windows.Forms.ComboBox)
        Buff = die.Graphics

        ' Index is -1 when there is no item to paint; returning here skips the background, the
        ' focus rectangle and the Colorim lookup.
        If die.Index = -1 Then Exit Sub 'does not draw anything
        If sender Is Nothing Then Exit Sub

        die.DrawBackground()
        die.DrawFocusRectangle()
        chk_Rect = die.Bounds
        chk_Rect.Offset(2, 2)
        ' The swatch width follows the combo's own width rather than the item bounds, making it 26
        ' pixels narrower than the control; the height is trimmed by 3 so the 2-pixel offset stays
        ' inside the item row.
        chk_Rect.Width = Color1.Width - 26
        chk_Rect.Height = chk_Rect.Height - 3

        Buff.DrawImage(Colorim(die.Index), chk_Rect)
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub
    ''' <summary>
    ''' Applies localized captions from LanguageFile and one shared font to the toolbar, labels and
    ''' radio buttons; each GetINI call takes a section, a key and an empty default. Returns the
    ''' Int16 default of 0.
    ''' </summary>
    Function RTFForm_ini() As Int16
        Dim Fonts As Font
        Dim Fsize As Int16
        GB1.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)
        Bfont1.ToolTipText = GetINI("TRForm", "TRLABEL1", "", LanguageFile)
        Ifont1.ToolTipText = GetINI("TRForm", "TRLABEL2", "", LanguageFile)
        Ufont1.ToolTipText = GetINI("TRForm", "TRLABEL3", "", LanguageFile)
        LeftText1.ToolTipText = GetINI("TRForm", "TRLABEL4", "", LanguageFile)
        ComeText1.ToolTipText = GetINI("TRForm", "TRLABEL5", "", LanguageFile)
        RiText1.ToolTipText = GetINI("TRForm", "TRLABEL6", "", LanguageFile)
        HieText.Text = GetINI("TRForm", "TRLABEL7", "", LanguageFile) & ":"
        YButton2.Text = GetINI("TRForm", "TRLABEL8", "", LanguageFile) & ":"
        RadD1.Text = GetINI("TRForm", "TRLABEL9", "", LanguageFile)
        RadS1.Text = GetINI("TRForm", "TRLABEL10", "", LanguageFile)
        ' Shows the character count between two localized strings, e.g. label text "Count" + ":" +
        ' 3 + suffix for the text "ABC"; RichTextBox1_TextChanged rebuilds the same string.
        Label1.Text = GetINI("TRForm", "TRLABEL11", "", LanguageFile) & ":" & Len(RichTextBox1.Text) & GetINI("TRForm", "TRLABEL12", "", LanguageFile)
        ' Fsize is Int16, so a fractional size such as 9.75 becomes 10.
        Fsize = MainForm.FileTool.Font.Size
        ' InStr returns the match position, so any nonzero result (the name occurs anywhere in the
        ' path) selects the first font.
        If (InStr(LanguageFile, "Korean")) Then
            Fonts = New Drawing.Font("宋体", Fsize)
        Else
            Fonts = New Drawing.Font("Arial", Fsize)
        End If
        ' A single Font instance is assigned to all twelve controls.
        GB1.Font = Fonts
        Bfont1.Font = Fonts
        Ifont1.Font = Fonts
        Ufont1.Font = Fonts
        LeftText1.Font = Fonts
        ComeText1.Font = Fonts
        RiText1.Font = Fonts
        HieText.Font = Fonts
        YButton2.Font = Fonts
        RadD1.Font = Fonts
        RadS1.Font = Fonts
        Label1.Font = Fonts
    End Function

    ''' <summary>
    ''' Runs on every close path, whether Button1, Button2 or the window's close box, so MainForm
    ''' never stays disabled after this form closes.
    ''' </summary>
    Private Sub RTFForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Enabled = True
    End Sub
    ''' <summary>
    ''' Sizes and captions are applied before positioning: 100 pixels below MainForm's top, centred
    ''' horizontally, e.g. Left 200 and Width 800 with a 400-wide form gives Left = 200 + 200 = 400.
    ''' </summary>
    Private Sub RTFForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RTFForm_ini()
        Me.Top = MainForm.Top + 100
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
        Return
    End Sub
    ''' <summary>
    ''' Tries to put fon into Font1; if that assignment raises, the handler at l0 falls back to
    ''' "Arial". Both paths return 0.
    ''' </summary>
    Function Find_Font(ByVal fon As String) As Int16
        On Error GoTo l0
        Font1.Text = fon
        Return 0
l0:
        Font1.Text = "Arial"
        Return 0
    End Function

#End Region

#Region "Command"
    ''' <summary>
    ''' Cancel: closes without touching MainForm's boxes; FormClosed still re-enables MainForm.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' OK: with non-blank text, serializes the settings plus the RTF into a tagged string and
    ''' stores it after the first 35 characters of the target box. With blank text, resets the
    ''' target box instead. The form closes in both cases.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim YX As Int32
        Dim rtfstr_add As String
        ' rtf_p carries numeric settings to RTF_YL_NEW: 0 alignment, 1 the RadS1 flag, 2 and 3 the
        ' canvas size, 4 and 5 the X and Y offset values.
        Dim rtf_p(8) As Int16
        Dim Bk_k As Int16
        Dim FX_DQ As RichTextBox

        rtfstr_add = ""
        Bk_k = 0
        ' Trim makes whitespace-only text take the reset branch below.
        If Trim(RichTextBox1.Text) <> "" Then
            rtfstr_add = "[TWR0]"
            If ComeText1.Checked Then
                rtfstr_add = rtfstr_add & "1"
                rtf_p(0) = 1
            ElseIf RiText1.Checked = True Then
                rtfstr_add = rtfstr_add & "2"
                rtf_p(0) = 2
            Else
                rtfstr_add = rtfstr_add & "0"
                rtf_p(0) = 0
            End If
            ' The string stores the combo's index zero-padded to two digits, while rtf_p(4) takes
            ' the displayed value; CType throws if the text isn't numeric.
            rtf_p(4) = CType(ToolSXX1.Text, Int16)
            If ToolSXX1.SelectedIndex < 10 Then
                rtfstr_add = rtfstr_add & "0" & CType(ToolSXX1.SelectedIndex, String)
            Else
                rtfstr_add = rtfstr_add & CType(ToolSXX1.SelectedIndex, String)
            End If
            rtf_p(5) = CType(ToolSYY1.Text, Int16)
            If ToolSYY1.SelectedIndex < 10 Then
                rtfstr_add = rtfstr_add & "0" & CType(ToolSYY1.SelectedIndex, String)
            Else
                rtfstr_add = rtfstr_add & CType(ToolSYY1.SelectedIndex, String)
            End If

            If RadS1.Checked Then
                rtfstr_add = rtfstr_add & "1"
                rtf_p(1) = 1
            Else
                rtfstr_add = rtfstr_add & "0"
                rtf_p(1) = 0
            End If

            If FontSize1.SelectedIndex < 10 Then
                rtfstr_add = rtfstr_add & "0" & CType(FontSize1.SelectedIndex, String)
            Else
                rtfstr_add = rtfstr_add & CType(FontSize1.SelectedIndex, String)
            End If
            ' The colour index is appended unpadded. Worked header for centred text, X index 3, Y
            ' index 12, RadS1 off, size index 5, colour 2, ChSF1 off: "[TWR0]" then
            ' "1","03","12","0","05","2","0" gives "[TWR0]1031200520".
            rtfstr_add = rtfstr_add & CType(Color1.SelectedIndex, String)
            If ChSF1.Checked Then
                rtfstr_add = rtfstr_add & "1"
                Bk_k = 1
            Else
                rtfstr_add = rtfstr_add & "0"
            End If

            ' The font name and the full RTF are each wrapped in paired tags, and "[TWR0]" closes
            ' the whole record, so readers can split on the tags.
            rtfstr_add = rtfstr_add & "[RFONT]" & Font1.Text & "[RFONT]"
            rtfstr_add = rtfstr_add & "[TWR]" & RichTextBox1.Rtf & "[TWR]"
            rtfstr_add = rtfstr_add & "[TWR0]"

            rtf_p(2) = FXX_LS
            rtf_p(3) = FYY_LS
            Dim Xs As Integer
            Dim Ys As Integer
            ' The three branches are identical except for the target box. SelectionStart is
            ' zero-based, so index 13 is the 14th character, while Mid is one-based.
            If FX_Now = 1 Then
                Xs = Val(Mid(MainForm.RTF_FX1.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX1.Text, 3, 3))
                Ys = Val(Mid(MainForm.RTF_FX1.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX1.Text, 6, 2))
                YX = Val(Mid(MainForm.RTF_FX1.Text, 13, 1))
                MainForm.RTF_FX1.SelectionStart = 13
                MainForm.RTF_FX1.SelectionLength = 1
                ' Integer 1 and 4 are implicitly converted to strings, each replacing exactly one
                ' character.
                MainForm.RTF_FX1.SelectedText = 1
                MainForm.RTF_FX1.SelectionStart = 14
                MainForm.RTF_FX1.SelectionLength = 1
                MainForm.RTF_FX1.SelectedText = 4

                MainForm.RTF_FX1.SelectionStart = 21
                MainForm.RTF_FX1.SelectionLength = 1
                ' Stores the alignment code (0 left, 1 centre, 2 right) set by the alignment
                ' buttons.
                MainForm.RTF_FX1.SelectedText = LED_DQ_LS

                ' A box of exactly 35 characters has no payload yet, so the record is appended.
                ' Otherwise everything from index 35 to the end is replaced, so a new OK
                ' overwrites the earlier record rather than stacking another.
                If MainForm.RTF_FX1.TextLength = 35 Then
                    MainForm.RTF_FX1.Text = MainForm.RTF_FX1.Text & rtfstr_add
                Else
                    MainForm.RTF_FX1.SelectionStart = 35
                    MainForm.RTF_FX1.SelectionLength = MainForm.RTF_FX1.TextLength - 35
                    MainForm.RTF_FX1.SelectedText = rtfstr_add
                End If

            ElseIf FX_Now = 2 Then
                Xs = Val(Mid(MainForm.RTF_FX2.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX2.Text, 3, 3))
                Ys = Val(Mid(MainForm.RTF_FX2.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX2.Text, 6, 2))
                YX = Val(Mid(MainForm.RTF_FX2.Text, 13, 1))
                MainForm.RTF_FX2.SelectionStart = 13
                MainForm.RTF_FX2.SelectionLength = 1
                MainForm.RTF_FX2.SelectedText = 1
                MainForm.RTF_FX2.SelectionStart = 14
                MainForm.RTF_FX2.SelectionLength = 1
                MainForm.RTF_FX2.SelectedText = 4

                MainForm.RTF_FX2.SelectionStart = 21
                MainForm.RTF_FX2.SelectionLength = 1
                MainForm.RTF_FX2.SelectedText = LED_DQ_LS

                If MainForm.RTF_FX2.TextLength = 35 Then
                    MainForm.RTF_FX2.Text = MainForm.RTF_FX2.Text & rtfstr_add
                Else
                    MainForm.RTF_FX2.SelectionStart = 35
                    MainForm.RTF_FX2.SelectionLength = MainForm.RTF_FX2.TextLength - 35
                    MainForm.RTF_FX2.SelectedText = rtfstr_add
                End If
            ElseIf FX_Now = 3 Then
                Xs = Val(Mid(MainForm.RTF_FX3.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX3.Text, 3, 3))
                Ys = Val(Mid(MainForm.RTF_FX3.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX3.Text, 6, 2))
                YX = Val(Mid(MainForm.RTF_FX3.Text, 13, 1))
                MainForm.RTF_FX3.SelectionStart = 13
                MainForm.RTF_FX3.SelectionLength = 1
                MainForm.RTF_FX3.SelectedText = 1
                MainForm.RTF_FX3.SelectionStart = 14
                MainForm.RTF_FX3.SelectionLength = 1
                MainForm.RTF_FX3.SelectedText = 4

                MainForm.RTF_FX3.SelectionStart = 21
                MainForm.RTF_FX3.SelectionLength = 1
                MainForm.RTF_FX3.SelectedText = LED_DQ_LS

                If MainForm.RTF_FX3.TextLength = 35 Then
                    MainForm.RTF_FX3.Text = MainForm.RTF_FX3.Text & rtfstr_add
                Else
                    MainForm.RTF_FX3.SelectionStart = 35
                    MainForm.RTF_FX3.SelectionLength = MainForm.RTF_FX3.TextLength - 35
                    MainForm.RTF_FX3.SelectedText = rtfstr_add
                End If
            End If
            ' Runs even when FX_Now is not 1 to 3, in which case no box was changed.
            Call RTF_SaveAll()
            MainForm.Speed_ACTN_True(LED_No, True)
            Call Pil_Main(LED_No, FX_Now, RTF_YL_NEW(RichTextBox1.Rtf, rtf_p(0), rtf_p(1), rtf_p(2), rtf_p(3), rtf_p(4), rtf_p(5), Bk_k))
        Else
            ' FX_DQ starts as a new empty box, so an FX_Now outside 1 to 3 leaves it without
            ' "[TWR0]" and nothing is reset.
            FX_DQ = New RichTextBox
            If FX_Now = 1 Then
                FX_DQ = MainForm.RTF_FX1
            ElseIf FX_Now = 2 Then
                FX_DQ = MainForm.RTF_FX2
            ElseIf FX_Now = 3 Then
                FX_DQ = MainForm.RTF_FX3
            End If
            If InStr(FX_DQ.Text, "[TWR0]") <> 0 Then
                ' Replaces the 12 characters at indices 12 to 23 with a fixed 23-character string.
                ' That shifts the old tail to index 35 onward, where the next steps delete it,
                ' leaving 12 kept characters plus 23 new ones, exactly 35.
                FX_DQ.SelectionStart = 12
                FX_DQ.SelectionLength = 12
                FX_DQ.SelectedText = "00000030300101100000000"
                ' The 35-character value given to FX_Datini is twelve zeros followed by the same
                ' 23 characters written into the box.
                MainForm.FX_Datini("00000000000000000030300101100000000")
                FX_DQ.SelectionStart = 35
                FX_DQ.SelectionLength = FX_DQ.TextLength - 35
                FX_DQ.SelectedText = ""
                RTF_SaveAll()
                MainForm.Del_YU(FX_Now)
            End If
        End If
        Close()
        Return
    End Sub

#End Region

#Region "TextBox Event"
    ''' <summary>
    ''' Left-click preview: a non-empty selection previews only the selected RTF. Otherwise a
    ''' throwaway RichTextBox copies the whole document and selects from 0 to the caret, so with the
    ''' caret at 5 the first 5 characters are previewed and RichTextBox1's own selection is left
    ''' alone. Unlike JM_YL, this does not check WDini_Ture.
    ''' </summary>
    Private Sub RichTextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp
        Dim Str1 As New RichTextBox
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Rtfstr = RichTextBox1.SelectedRtf
            Else
                Str1.Rtf = RichTextBox1.Rtf
                Str1.SelectionStart = 0
                Str1.SelectionLength = RichTextBox1.SelectionStart
                Rtfstr = Str1.SelectedRtf
            End If
            Ric2.Rtf = Rtfstr
            Call RTF_YL()
        End If
        ' Str1 is created for every mouse-up and disposed regardless of which button was pressed.
        Str1.Dispose()
    End Sub

#End Region

#Region "Font Event"


    Friend Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        Label1.Text = GetINI("TRForm", "TRLABEL11", "", LanguageFile) & ":" & CType(Len(RichTextBox1.Text), String) & GetINI("TRForm", "TRLABEL12", "", LanguageFile)
        Return
    End Sub

    ''' <summary>
    ''' The colour palette depends on LED_Type. "RB" maps indices 0 to 6 to seven colours, and any
    ''' other type maps 0 to 2 to yellow, red and lime. Indices outside the mapped range leave the
    ''' colour unchanged.
    ''' </summary>
    Private Sub Color1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color1.SelectedIndexChanged
        If WDini_Ture Then
            If LED_Type = "RB" Then
                Select Case Color1.SelectedIndex
                    Case 0
                        RichTextBox1.SelectionColor = Color.White
                    Case 1
                        RichTextBox1.SelectionColor = Color.Red
                    Case 2
                        RichTextBox1.SelectionColor = Color.Lime
                    Case 3
                        RichTextBox1.SelectionColor = Color.Yellow
                    Case 4
                        RichTextBox1.SelectionColor = Color.Blue
                    Case 5
                        RichTextBox1.SelectionColor = Color.Fuchsia
                    Case 6
                        RichTextBox1.SelectionColor = Color.Cyan
                End Select
            Else
                Select Case Color1.SelectedIndex
                    Case 0
                        RichTextBox1.SelectionColor = Color.Yellow
                    Case 1
                        RichTextBox1.SelectionColor = Color.Red
                    Case 2
                        RichTextBox1.SelectionColor = Color.Lime
                End Select
            End If
        End If

        ' Called even when WDini_Ture is false; JM_YL itself does nothing in that case.
        JM_YL()
    End Sub

    ''' <summary>
    ''' Changes the font family while trying to keep the size. The size comes from the Ric2
    ''' character at RichTextBox1's selection start, or 13 when nothing is selected. s1 is Int16, so
    ''' a size of 10.5 becomes 10.
    ''' </summary>
    Private Sub Font1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Font1.SelectedIndexChanged
        Dim Texts As Drawing.Font
        Dim s1 As Int16
        On Error GoTo l0
        s1 = 0
        If WDini_Ture Then
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Ric2.SelectionStart = RichTextBox1.SelectionStart
                Ric2.SelectionLength = 1
                s1 = Ric2.SelectionFont.Size
            Else
                s1 = 13
            End If
            Texts = New Drawing.Font(Font1.Text, s1)
            RichTextBox1.SelectionFont = Texts
        End If
        Call JM_YL()
        Exit Sub
' On any error, applies Arial at FontSize1's size and resets the combo text; the preview is not
' refreshed on this path.
l0:
        RichTextBox1.SelectionFont = New Drawing.Font("Arial", CType(FontSize1.Text, Single))
        Font1.Text = "Arial"
    End Sub
    ''' <summary>
    ''' Changes the size while keeping the family read from the Ric2 character at the selection
    ''' start, or Arial when nothing is selected; CType throws if FontSize1's text isn't numeric.
    ''' </summary>
    Private Sub FontSize1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSize1.SelectedIndexChanged
        Dim Texts As Drawing.Font
        Dim Fonts As String
        If WDini_Ture Then
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Ric2.SelectionStart = RichTextBox1.SelectionStart
                Ric2.SelectionLength = 1
                Fonts = Ric2.SelectionFont.Name
            Else
                Fonts = "Arial"
            End If
            Texts = New Drawing.Font(Fonts, CType(FontSize1.Text, Single))
            RichTextBox1.SelectionFont = Texts
        End If
        Call JM_YL()
    End Sub

    ''' <summary>
    ''' Bold, italic and underline act as one exclusive group: checking one unchecks the other two
    ''' and applies only that style, so bold and italic never combine. Unchecking sets Regular.
    ''' </summary>
    Private Sub Bfont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bfont1.Click
        Dim Texts As Drawing.Font
        If WDini_Ture Then
            ' The default base font comes from the two combos; a non-empty selection replaces it
            ' with the font of the Ric2 character at the selection start.
            Texts = New Drawing.Font(Font1.Text, CType(FontSize1.Text, Single))
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Ric2.SelectionStart = RichTextBox1.SelectionStart
                Ric2.SelectionLength = 1
                Texts = Ric2.SelectionFont
            End If
            If Bfont1.Checked = False Then
                Bfont1.Checked = True : Ifont1.Checked = False : Ufont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Bold)
            Else
                Bfont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Regular)
            End If
        End If
        Return
    End Sub


    ''' <summary>
    ''' Same scheme as Bfont1_Click with Italic as the style; like the other two style buttons, it
    ''' does not call JM_YL.
    ''' </summary>
    Private Sub Ifont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ifont1.Click
        Dim Texts As Drawing.Font
        If WDini_Ture Then
            Texts = New Drawing.Font(Font1.Text, CType(FontSize1.Text, Single))
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Ric2.SelectionStart = RichTextBox1.SelectionStart
                Ric2.SelectionLength = 1
                Texts = Ric2.SelectionFont
            End If
            If Ifont1.Checked = False Then
                Ifont1.Checked = True : Bfont1.Checked = False : Ufont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Italic)
            Else
                Ifont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Regular)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as Bfont1_Click with Underline as the style.
    ''' </summary>
    Private Sub Ufont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ufont1.Click
        Dim Texts As Drawing.Font
        If WDini_Ture Then
            Texts = New Drawing.Font(Font1.Text, CType(FontSize1.Text, Single))
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Ric2.SelectionStart = RichTextBox1.SelectionStart
                Ric2.SelectionLength = 1
                Texts = Ric2.SelectionFont
            End If
            If Ufont1.Checked = False Then
                Ufont1.Checked = True : Bfont1.Checked = False : Ifont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Underline)
            Else
                Ufont1.Checked = False
                RichTextBox1.SelectionFont = New Drawing.Font(Texts, Drawing.FontStyle.Regular)
            End If
        End If
    End Sub
#End Region

#Region "RichText"

    ''' <summary>
    ''' Alignment always applies to the whole text: SelectAll, set alignment, then move the caret to
    ''' the end. LED_DQ_LS records the code that Button1 later writes at index 21.
    ''' </summary>
    Private Sub LeftText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftText1.Click
        If WDini_Ture Then
            If LeftText1.Checked = False Then
                LeftText1.Checked = True
                ComeText1.Checked = False : RiText1.Checked = False
                LED_DQ_LS = 0

                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Left
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
            Else
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Left
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
                LED_DQ_LS = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centre toggles. Clicking it again unchecks it and returns to left with code 0 but leaves
    ''' LeftText1 unchecked, so all three buttons can end up unchecked; Button1 then writes "0" for
    ''' alignment.
    ''' </summary>
    Private Sub ComeText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComeText1.Click
        If WDini_Ture Then

            If ComeText1.Checked = False Then
                ComeText1.Checked = True
                LeftText1.Checked = False : RiText1.Checked = False

                LED_DQ_LS = 1
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
            Else
                ComeText1.Checked = False
                LED_DQ_LS = 0
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Left
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle behaviour as ComeText1_Click with right alignment and code 2.
    ''' </summary>
    Private Sub RiText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RiText1.Click
        If WDini_Ture Then
            If RiText1.Checked = False Then
                RiText1.Checked = True

                ComeText1.Checked = False : LeftText1.Checked = False
                LED_DQ_LS = 2
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Right
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
            Else
                RiText1.Checked = False
                LED_DQ_LS = 0
                RichTextBox1.SelectAll()
                RichTextBox1.SelectionAlignment = HorizontalAlignment.Left
                RichTextBox1.SelectionStart = RichTextBox1.TextLength
            End If
        End If
    End Sub

    Private Sub Y_ID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSYY1.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' After RTF_ZDHH(Ric2, FXX_LS), renders the last line of MainForm.Ri1 into PictureBox1, using
    ''' the same last-line selection as RTF_YL's single-line branch.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Z_ID As Int32
        Dim xx As Int32
        Call RTF_ZDHH(Ric2, FXX_LS)
        Z_ID = MainForm.Ri1.Lines.Length
        If Z_ID <> 0 Then
            Z_ID = Z_ID - 1
            xx = MainForm.Ri1.GetFirstCharIndexFromLine(Z_ID)
            MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(Z_ID).Length)
            RTYL1.Rtf = MainForm.Ri1.SelectedRtf
            PictureBox1.Image = PrintRTF1(RTYL1)
        End If
    End Sub

    ''' <summary>
    ''' The bounding box of a rotation by a, W = w·cos a + h·sin a and H = w·sin a + h·cos a, is
    ''' valid while both terms stay non-negative, i.e. for 0 to 90 degrees. Example at 90 with a
    ''' 100x20 image: W is about 20 and H is 100. The shift by h·sin a (20) keeps the rotated image
    ''' at non-negative x.
    ''' </summary>
    Private Function Rotate0_90(ByVal img As Image, ByVal degree As Int32) As Image
        Dim a As Double = degree / 180.0 * PI
        Dim W As Int32 = CType(img.Width * Math.Cos(a) + img.Height * Math.Sin(a), Int32)
        Dim H As Int32 = CType(img.Width * Math.Sin(a) + img.Height * Math.Cos(a), Int32)
        Dim bmp As New Bitmap(W, H, Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.TranslateTransform(CType(img.Height * Math.Sin(a), Single), 0.0F)
        g.RotateTransform(degree)
        g.DrawImage(img, (New Rectangle(0, 0, img.Width, img.Height)))
        Return bmp
    End Function

    ''' <summary>
    ''' Builds the preview on a black canvas of FXX_LS by FYY_LS. After RTF_ZDHH(Ric2, FXX_LS), the
    ''' lines are read back from MainForm.Ri1. RadD1 selects a single-line mode showing the last
    ''' line, upright or horizontal; otherwise the last lines that fit are stacked in equal bands.
    ''' The finished canvas goes to Pil_Show.
    ''' </summary>
    Function RTF_YL() As Int16 '预览字体
        Dim SCS As Size
        Dim Start_X As Int16
        Dim Start_Y As Int16

        Dim Add_High As Int16
        Dim Add_Start As Int16
        Dim YL_D1 As Bitmap
        Dim YL_D1_Draw As Graphics

        Dim Big_Z As Bitmap
        Dim Big_G As Graphics
        Dim q2 As Int16
        Dim Z_ID As Int32
        Dim xx As Int32

        YL_D1 = New Bitmap(CInt(FXX_LS), CInt(FYY_LS))
        YL_D1_Draw = Graphics.FromImage(YL_D1)


        Big_Z = New Bitmap(CInt(FXX_LS), CInt(FYY_LS))
        Big_G = Graphics.FromImage(Big_Z)
        Big_G.Clear(Color.Black)

        Call RTF_ZDHH(Ric2, FXX_LS)
        ' Z_ID is first a line count and is then reused as a zero-based line index.
        Z_ID = MainForm.Ri1.Lines.Length
        Dim xxs, yys As Int16
        xxs = 0 : yys = 0
        SCS.Height = 0

        If RadD1.Checked Then
            If ChSF1.Checked Then '竖立
                ''单行模式
                If Z_ID <> 0 Then
                    Z_ID = Z_ID - 1
                    xx = MainForm.Ri1.GetFirstCharIndexFromLine(Z_ID)
                    MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(Z_ID).Length)
                    RTYL1.Rtf = MainForm.Ri1.SelectedRtf
                    ' In upright mode the X and Y offsets are passed into the renderer rather than
                    ' added here, and the width used for alignment is SL_Longs, not SCS.
                    YL_D1 = RTF_ZDHH_SL_YL(RTYL1, CType(ToolSXX1.Text, Int16), CType(ToolSYY1.Text, Int16))
                    SCS = TW_GD(Z_ID)
                End If
                If ComeText1.Checked Then
                    Start_X = CType((FXX_LS - SL_Longs) \ 2, Int16)
                ElseIf RiText1.Checked = True Then
                    Start_X = FXX_LS - SL_Longs
                Else
                    Start_X = 0
                End If
                Big_G.DrawImage(YL_D1, Start_X, 0)

            Else  '横版
                ''单行模式
                If Z_ID <> 0 Then
                    Z_ID = Z_ID - 1
                    xx = MainForm.Ri1.GetFirstCharIndexFromLine(Z_ID)
                    MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(Z_ID).Length)
                    RTYL1.Rtf = MainForm.Ri1.SelectedRtf
                    YL_D1 = PrintRTF1(RTYL1)
                    SCS = TW_GD(Z_ID)
                End If
                If ComeText1.Checked Then
                    Start_X = CType((FXX_LS - SCS.Width) \ 2, Int16)
                ElseIf RiText1.Checked = True Then
                    Start_X = CType((FXX_LS - SCS.Width), Int16)
                Else
                    Start_X = 0
                End If
                Start_X = CType(Start_X + CDbl(ToolSXX1.Text), Int16)
                ' Vertical centring plus the Y offset, e.g. FYY_LS 32, line height 16 and offset 0
                ' give Start_Y 8. Horizontal centring works the same way, e.g. FXX_LS 64 and width
                ' 40 give Start_X 12 before the X offset.
                Start_Y = CType((CDbl(ToolSYY1.Text) + (FYY_LS - SCS.Height) \ 2), Int16)
                Big_G.DrawImage(YL_D1, Start_X, Start_Y)
            End If

        Else
            ' Multi-line mode with exactly one line lays out the same way as the horizontal
            ' single-line case.
            If Z_ID = 1 Then

                Z_ID = 0
                xx = MainForm.Ri1.GetFirstCharIndexFromLine(Z_ID)
                MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(Z_ID).Length)
                RTYL1.Rtf = MainForm.Ri1.SelectedRtf
                YL_D1 = PrintRTF1(RTYL1)
                SCS = TW_GD(Z_ID)
                ''多行模式
                If ComeText1.Checked Then
                    Start_X = CType((FXX_LS - SCS.Width) \ 2, Int16)
                ElseIf RiText1.Checked = True Then
                    Start_X = CType((FXX_LS - SCS.Width), Int16)
                Else
                    Start_X = 0
                End If

                Start_X = CType(Start_X + CDbl(ToolSXX1.Text), Int16)
                Start_Y = CType((CDbl(ToolSYY1.Text) + (FYY_LS - SCS.Height) \ 2), Int16)
                Big_G.DrawImage(YL_D1, Start_X, Start_Y)
            ElseIf Z_ID > 1 Then
                Dim Cross_high As Int16
                Dim ROWS_X As Int16
                Cross_high = 0
                'ROWS_X的行数
                If Z_ID <> 2 Then
                    ' ROWS_X is the number of bands: fixed at 2 for exactly two lines, otherwise
                    ' RTF_HSS(Z_ID, FYY_LS). Each band is FYY_LS \ ROWS_X high, e.g. 32 \ 2 = 16.
                    ROWS_X = RTF_HSS(Z_ID, FYY_LS)
                Else
                    ROWS_X = 2
                End If
                Cross_high = FYY_LS \ ROWS_X
                Add_High = 0

                xx = MainForm.Ri1.GetFirstCharIndexFromLine(Z_ID - ROWS_X)
                MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(Z_ID - ROWS_X).Length)
                RTYL1.Rtf = MainForm.Ri1.SelectedRtf
                SCS = TW_GD(Z_ID - ROWS_X)
                ''多行模式
                If ComeText1.Checked Then
                    Start_X = CType((FXX_LS - SCS.Width) \ 2, Int16)
                ElseIf RiText1.Checked = True Then
                    Start_X = CType((FXX_LS - SCS.Width), Int16)
                Else
                    Start_X = 0
                End If

                Start_X = CType(Start_X + CDbl(ToolSXX1.Text), Int16)
                Start_Y = CType((CDbl(ToolSYY1.Text) + (Cross_high - SCS.Height) \ 2), Int16)
                ' Each line is centred within its own band on YL_D1, and YL_D1 is then copied onto
                ' the canvas at the band's top.
                YL_D1_Draw.DrawImage(PrintRTF1(RTYL1), Start_X, Start_Y)
                Big_G.DrawImage(YL_D1, 0, 0)

                ' SCS.Height + (Cross_high - SCS.Height) always equals Cross_high, so every band
                ' advances by exactly the band height, e.g. 12 + 4 = 16.
                Add_High = CType(SCS.Height + (Cross_high - SCS.Height), Int16)

                Add_Start = CType(Z_ID - (ROWS_X - 1), Int16)
                For q2 = Add_Start To Z_ID - 1
                    ' YL_D1 is reused for every band, so it is cleared to black before each line.
                    YL_D1_Draw.Clear(Color.Black)
                    xx = MainForm.Ri1.GetFirstCharIndexFromLine(q2)
                    MainForm.Ri1.Select(xx, MainForm.Ri1.Lines(q2).Length)
                    RTYL1.Rtf = MainForm.Ri1.SelectedRtf
                    SCS = TW_GD(q2)
                    ''多行模式
                    If ComeText1.Checked Then
                        Start_X = CType((FXX_LS - SCS.Width) \ 2, Int16)
                    ElseIf RiText1.Checked = True Then
                        Start_X = CType((FXX_LS - SCS.Width), Int16)
                    Else
                        Start_X = 0
                    End If
                    Start_X = CType(Start_X + CDbl(ToolSXX1.Text), Int16)
                    Start_Y = CType((CDbl(ToolSYY1.Text) + (Cross_high - SCS.Height) \ 2), Int16)
                    YL_D1_Draw.DrawImage(PrintRTF1(RTYL1), Start_X, Start_Y)
                    Big_G.DrawImage(YL_D1, 0, Add_High)
                    Add_High = CType(Add_High + (SCS.Height + (Cross_high - SCS.Height)), Int16)
                    If Z_ID <> 2 Then
                        If Add_High + TW_GD(q2).Height >= FYY_LS Then
                            ' Setting q2 to Z_ID makes the For loop finish after Next, stopping
                            ' when the next line would reach the canvas bottom. The check is
                            ' skipped for exactly two lines.
                            q2 = Z_ID
                        End If
                    End If
                Next
            End If
        End If

        ' Big_Z is handed to Pil_Show and is not disposed here; the temporary graphics and YL_D1
        ' are.
        Pil_Show(PictureBox1, Big_Z)
        Big_G.Dispose()
        YL_D1_Draw.Dispose()
        YL_D1.Dispose()
    End Function

    ''' <summary>
    ''' Refreshes the preview with the same fragment rules as RichTextBox1_MouseUp, but only while
    ''' WDini_Ture is set. Always returns 0.
    ''' </summary>
    Function JM_YL() As Int16  '自动更新显示
        Dim Str1 As RichTextBox
        If WDini_Ture Then
            Str1 = New RichTextBox
            If Len(RichTextBox1.SelectedText) <> 0 Then
                Rtfstr = RichTextBox1.SelectedRtf
            Else
                Str1.Rtf = RichTextBox1.Rtf
                Str1.SelectionStart = 0
                Str1.SelectionLength = RichTextBox1.SelectionStart
                Rtfstr = Str1.SelectedRtf
            End If
            Ric2.Rtf = Rtfstr

            Call RTF_YL()
            Str1.Dispose()
        End If
    End Function

    ''' <summary>
    ''' A change to either offset combo re-renders the preview with the new offsets.
    ''' </summary>
    Private Sub ToolSYY1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSYY1.SelectedIndexChanged
        Call JM_YL()
    End Sub

    Private Sub ToolSXX1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSXX1.SelectedIndexChanged
        Call JM_YL()
    End Sub

    Private Sub FontSize1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSize1.Click

    End Sub

    Private Sub Font1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Font1.Click

    End Sub


    ''' <summary>
    ''' RadS1 forces the upright option off and locks it, so Button1 then writes upright flag 0.
    ''' Unchecking RadS1 re-enables ChSF1 but does not recheck it.
    ''' </summary>
    Private Sub RadS1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadS1.CheckedChanged
        '竖立
        If RadS1.Checked = True Then
            ChSF1.Checked = False
            ChSF1.Enabled = False
        Else
            ChSF1.Enabled = True
        End If
    End Sub

#End Region


End Class
