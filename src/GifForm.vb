Public Class GifForm
    ''' <summary>
    ''' Set True after a chosen GIF is previewed, and set False when the path in TextBox1 cannot be
    ''' loaded as an image.
    ''' </summary>
    Dim Gif_P As Boolean = True
    ''' <summary>
    ''' Estimated remaining space in K. It starts at 120 and Gif_Yu_ADD lowers it by the chosen
    ''' GIF's frame cost.
    ''' </summary>
    Dim Gif_Yu_data As Single = 120
    ''' <summary>
    ''' Re-enables MainForm, which is disabled while this dialog is open, and returns focus to Pic1.
    ''' </summary>
    Private Sub GifForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Enabled = True
        MainForm.Pic1.Focus()
    End Sub
    Private Sub GifForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim XM_Font As System.Drawing.Font
        Dim Temp_Strings As String
        Dim Temp_Strings1 As String
        Dim Temp_X As Short
        Dim Temp_Y As Short
        Dim Temp_Font As Short
        Temp_Font = GB1.Font.Size
        ' A language file path containing "Korean" gets a different font face. The size is the
        ' GroupBox size truncated to Short.
        If InStr(LanguageFile, "Korean") Then
            XM_Font = New System.Drawing.Font("宋体", Temp_Font)
        Else
            XM_Font = New System.Drawing.Font("Arial", Temp_Font)
        End If
        Me.GB1.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)
        Me.GLabel1.Text = GetINI("PGForm", "PGLABEL10", "", LanguageFile) & ":"
        Me.Rad1.Text = GetINI("PGForm", "PGLABEL5", "", LanguageFile)
        Me.Rad2.Text = GetINI("PGForm", "PGLABEL6", "", LanguageFile)
        Me.Rad3.Text = GetINI("PGForm", "PGLABEL7", "", LanguageFile)

        Me.GB1.Font = XM_Font
        Me.GLabel1.Font = XM_Font
        Me.Rad1.Font = XM_Font
        Me.Rad2.Font = XM_Font
        Me.Rad3.Font = XM_Font

        Gif_Yu_data = 120
        Temp_Strings = ""
        Temp_Strings1 = ""

        ' FX_Now selects which of MainForm's three effect RichTextBoxes this dialog reads and
        ' edits.
        If FX_Now = 1 Then
            Temp_Strings = MainForm.RTF_FX1.Text
        ElseIf FX_Now = 2 Then
            Temp_Strings = MainForm.RTF_FX2.Text
        ElseIf FX_Now = 3 Then
            Temp_Strings = MainForm.RTF_FX3.Text
        End If

        ' A non-empty result means the effect text already holds a GIF entry written by
        ' Button5_Click.
        Temp_Strings1 = RTF_Find(Temp_Strings, "[GIF0]")

        ' The preview size comes from fixed digit fields. For example, characters 3–5 "010" and
        ' 8–10 "074" give a width of 64, so the PictureBox is 66 wide.
        Temp_X = Val(Mid$(Temp_Strings, 8, 3) - Mid$(Temp_Strings, 3, 3))
        Temp_Y = Val(Mid$(Temp_Strings, 11, 2) - Mid$(Temp_Strings, 6, 2))
        PictureBox1.Width = Temp_X + 2
        PictureBox1.Height = Temp_Y + 2
        ' Centres the preview in GB1, shifted 3 pixels down.
        PictureBox1.Top = (GB1.Height - PictureBox1.Height) / 2 + 3
        PictureBox1.Left = (GB1.Width - PictureBox1.Width) / 2

        If Temp_Strings1 <> "" Then

            Dim Temp_Short As Short

            ' Button5_Click writes "[GIF0]" at offset 35 and the mode digit right after it, so the
            ' digit sits at 1-based position 42.
            Temp_Short = Val(Mid$(Temp_Strings, 42, 1))

            If Temp_Short = 0 Then
                Rad1.Checked = True
            ElseIf Temp_Short = 1 Then
                Rad2.Checked = True
            ElseIf Temp_Short = 2 Then
                Rad3.Checked = True
            End If

            ' Extracts the file path stored between the two "[GIF]" markers.
            Temp_Strings = RTF_Find(Temp_Strings, "[GIF]")

            If Temp_Strings <> "" Then
                ' Dir returns an empty string for a missing file, so a stale path resets the
                ' dialog to mode 0 with no preview.
                If Dir(Temp_Strings) <> "" Then
                    Me.TextBox1.Text = Temp_Strings
                    Me.PictureBox1.Image = System.Drawing.Image.FromFile(Temp_Strings)
                Else
                    Me.TextBox1.Text = ""
                    Me.Rad1.Checked = True
                    Me.PictureBox1.Image = Nothing
                End If
            Else
                Me.TextBox1.Text = ""
                Me.Rad1.Checked = True
                Me.PictureBox1.Image = Nothing
            End If
        Else
            Me.TextBox1.Text = ""
            Me.Rad1.Checked = True
            Me.PictureBox1.Image = Nothing
        End If

        ' On load the label shows the full 120K, because an already saved GIF is not subtracted
        ' here.
        Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":" & Gif_Yu_data & "K"

        ' Places the dialog 90 pixels below MainForm's top and centres it horizontally.
        Me.Top = MainForm.Top + 90
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim openFileDialog As OpenFileDialog = New OpenFileDialog()

        With openFileDialog
            .Filter = "Gif files (*.Gif)|*.Gif;*.gif;*.GIF"
            .FilterIndex = 1

            .Title = GetINI("Botext", "TIPSTEXT6", "", LanguageFile)
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowReadOnly = True
        End With

        If openFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim FileNames() As String
            Dim strFiles As String
            ' Multiselect is False, so FileNames(0) is the single chosen file.
            FileNames = openFileDialog.FileNames
            strFiles = ""
            strFiles = FileNames(0)
            ' Only one GIF is held, so the estimate is taken from 120K afresh for each choice.
            Gif_Yu_data = 120
            Gif_Yu_ADD(strFiles)

            ' A negative estimate means the frames exceed 120K. The warning resets the label and
            ' the estimate, and leaves TextBox1 and the preview unchanged.
            If Gif_Yu_data < 0 Then
                If MessageBox.Show(GetINI("PGForm", "PGLABEL8", "", LanguageFile), GetINI("Botext", "TIPS1", "", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                    Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":120K"
                    Gif_Yu_data = 120
                End If
            Else
                TextBox1.Text = strFiles
                Pil_Show(PictureBox1, System.Drawing.Image.FromFile(strFiles))
                Gif_P = True
            End If

        End If
    End Sub

    Public Function Gif_Yu_ADD(ByVal s As String) As Short
        ' The bitmap is only opened to count frames and is disposed right after.
        Dim bmp As New System.Drawing.Bitmap(s)
        Dim count As Integer
        ' Uses the image's first frame dimension to count its frames.
        Dim framedim As New System.Drawing.Imaging.FrameDimension(bmp.FrameDimensionsList(0))
        count = bmp.GetFrameCount(framedim)
        ' Each frame costs LED_Y*LED_X/4 bytes. For a 64×16 display, 10 frames cost 10*1024/4/1024
        ' = 2.5K, leaving 117.5.
        Gif_Yu_data = Gif_Yu_data - count * LED_Y * LED_X / 4 / 1024
        bmp.Dispose()
        Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":" & Gif_Yu_data & "K"
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Temp_Strings As String = ""
        ' The new box is replaced by a reference to one of MainForm's boxes, so every edit below
        ' changes MainForm's text directly.
        Dim RTF_TEMP As New System.Windows.Forms.RichTextBox

        If FX_Now = 1 Then
            RTF_TEMP = MainForm.RTF_FX1

        ElseIf FX_Now = 2 Then
            RTF_TEMP = MainForm.RTF_FX2

        ElseIf FX_Now = 3 Then
            RTF_TEMP = MainForm.RTF_FX3

        End If

        Dim Temp_Forint, Temp_Forint1 As Integer

        ' A non-empty path stores the GIF entry. An empty path removes any existing entry.
        If Trim(TextBox1.Text) <> "" Then
            Temp_Strings = "[GIF0]"
            Temp_Forint = Val(Mid$(RTF_TEMP.Text, 8, 3)) - Val(Mid$(RTF_TEMP.Text, 3, 3))
            Temp_Forint1 = Val(Mid$(RTF_TEMP.Text, 11, 2)) - Val(Mid$(RTF_TEMP.Text, 6, 2))
            ' Only when no GIF entry exists yet are characters 18–19 set to "01". Characters 14
            ' and 15 are then set to 1 and 6 every time.
            If InStr(RTF_TEMP.Text, "[GIF0]") = 0 Then
                RTF_TEMP.SelectionStart = 17
                RTF_TEMP.SelectionLength = 2
                RTF_TEMP.SelectedText = "01"
            End If
            RTF_TEMP.SelectionStart = 13
            RTF_TEMP.SelectionLength = 1
            RTF_TEMP.SelectedText = 1
            RTF_TEMP.SelectionStart = 14
            RTF_TEMP.SelectionLength = 1
            RTF_TEMP.SelectedText = 6

            If Rad1.Checked = True Then
                Temp_Strings = Temp_Strings & "0"
            ElseIf Rad2.Checked = True Then
                Temp_Strings = Temp_Strings & "1"
            Else
                Temp_Strings = Temp_Strings & "2"
            End If

            ' The tail is built as, for example, "[GIF0]1[GIF]C:\a.gif[GIF][GIF0]". Form load
            ' reads exactly this layout back.
            Temp_Strings = Temp_Strings & "[GIF]" & TextBox1.Text & "[GIF][GIF0]"

            ' The first 35 characters form the fixed header. Anything after them is replaced, so
            ' at most one GIF entry remains.
            If RTF_TEMP.TextLength = 35 Then
                RTF_TEMP.Text = RTF_TEMP.Text & Temp_Strings
            Else
                RTF_TEMP.SelectionStart = 35
                RTF_TEMP.SelectionLength = RTF_TEMP.TextLength - 35
                RTF_TEMP.SelectedText = Temp_Strings
            End If
            ' After saving, MainForm's speed action is updated and Pil_Main renders the GIF for
            ' this LED and effect.
            RTF_SaveAll()

            MainForm.Speed_ACTN_True(LED_No, True)
            Pil_Main(LED_No, FX_Now, System.Drawing.Image.FromFile(TextBox1.Text))
        Else
            ' Removing a GIF overwrites the header from offset 12 with defaults and reloads
            ' MainForm through FX_Datini. It then strips everything after offset 35 before saving
            ' and calling Del_YU.
            If InStr(RTF_TEMP.Text, "[GIF0]") <> 0 Then
                RTF_TEMP.SelectionStart = 12
                RTF_TEMP.SelectionLength = 12
                RTF_TEMP.SelectedText = "00000030300101100000000"
                MainForm.FX_Datini("00000000000000000030300101100000000")
                RTF_TEMP.SelectionStart = 35
                RTF_TEMP.SelectionLength = RTF_TEMP.TextLength - 35
                RTF_TEMP.SelectedText = ""

                RTF_SaveAll()
                MainForm.Del_YU(FX_Now)

            End If
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Appends the current path wrapped in "[GIF00]" markers to the shared DataRTF_Data string.
    ''' </summary>
    Private Sub Gif_Save(ByVal ID As Short)
        Dim Temp_Strings As String
        Temp_Strings = ""
        Temp_Strings = Temp_Strings & "[GIF00]" & TextBox1.Text & "[GIF00]"
        DataRTF_Data = DataRTF_Data & Temp_Strings
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This also runs when Form load or Button1_Click sets TextBox1.Text. An empty, missing or
    ''' non-image path is caught here and clears the preview instead of raising an error.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        On Error GoTo Error_Msg

        Pil_Show(Me.PictureBox1, System.Drawing.Image.FromFile(TextBox1.Text))

        Exit Sub
Error_Msg:
        Gif_P = False
        Me.PictureBox1.Image = Nothing
        Exit Sub
    End Sub
End Class
