''' <summary>
''' Lets the user build an ordered list of image files for the active effect slot, preview them one
''' at a time or in a timed cycle, and write the list back into that slot's text on MainForm. On
''' load it reads the "[PIC0]" block that follows the slot's 35-character header, restoring the
''' display-mode radio button and each listed path that still exists on disk. Tu_Yu_data is a memory
''' budget in K: Tu_Yu_ADD charges it for each picture and Tu_Yu_Dell refunds it, and the add
''' handler turns away pictures that would push it below zero. Button5 writes the block back, or
''' clears it when the list is empty, and then closes the form.
''' </summary>
Public Class PicForm

    ''' <summary>
    ''' DelPil is set just before a list item is removed, so the selection-change handler skips
    ''' loading a preview for that removal. Yu_Pil records whether the cycling preview was started
    ''' from Button7.
    ''' </summary>
    Dim DelPil As Boolean = False, Yu_Pil As Boolean = False
    ''' <summary>
    ''' PIC_ID1 is the list index the timer shows next. Tu_Yu_data is the remaining budget in K and
    ''' is reset to 120 on every load.
    ''' </summary>
    Dim PIC_ID1 As Integer = 0, Tu_Yu_data As Single = 120
    Private Sub PicForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Re-enables the main form and puts focus back on Pic1 when this form closes, whichever
        ' button closed it.
        MainForm.Enabled = True
        MainForm.Pic1.Focus()
    End Sub

    Private Sub PicForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X As Font
        GB1.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)
        Button1.Text = GetINI("PGForm", "PGLABEL1", "", LanguageFile)
        Button2.Text = GetINI("PGForm", "PGLABEL2", "", LanguageFile)
        Button3.Text = GetINI("PGForm", "PGLABEL3", "", LanguageFile)
        Button4.Text = GetINI("PGForm", "PGLABEL4", "", LanguageFile)
        Button7.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)
        Rad1.Text = GetINI("PGForm", "PGLABEL5", "", LanguageFile)
        Rad2.Text = GetINI("PGForm", "PGLABEL6", "", LanguageFile)
        Rad3.Text = GetINI("PGForm", "PGLABEL7", "", LanguageFile)

        Dim GG As Short = MainForm.FileTool.Font.Size
        If InStr(LanguageFile, "Korean") <> 0 Then
            X = New Font("宋体", GG)
        Else
            X = New Font("Arial", GG)
        End If

        GB1.Font = X
        Button1.Font = X
        Button2.Font = X
        Button3.Font = X
        Button4.Font = X
        Button7.Font = X
        Rad1.Font = X
        Rad2.Font = X
        Rad3.Font = X
        Label1.Font = X

        Tu_Yu_data = 120

        Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":" & Tu_Yu_data & "K"

        Dim TEXT_RTF As String = "", AA As String = ""
        ' FX_Now selects which of the three slot text boxes on MainForm is read. Any other value
        ' leaves TEXT_RTF empty.
        If FX_Now = 1 Then
            TEXT_RTF = MainForm.RTF_FX1.Text
        Else
            If FX_Now = 2 Then
                TEXT_RTF = MainForm.RTF_FX2.Text
            Else
                If FX_Now = 3 Then
                    TEXT_RTF = MainForm.RTF_FX3.Text
                End If
            End If
        End If
        ' A non-empty result from the "[PIC0]" search is the only test of whether this slot
        ' already has a picture block.
        AA = RTF_Find(TEXT_RTF, "[PIC0]")
        Dim pic_X As Short, pic_Y As Short
        ' Width is the 3-character field at position 8 minus the one at position 3. Height uses
        ' the 2-character fields at 11 and 6. For example, "000" and "064" give a width of 64, so
        ' the box is 66 wide with the 2 extra pixels.
        pic_X = CShort(Val(Mid(TEXT_RTF, 8, 3) - Mid(TEXT_RTF, 3, 3)))
        pic_Y = CShort(Val(Mid(TEXT_RTF, 11, 2) - Mid(TEXT_RTF, 6, 2)))
        PictureBox1.Width = pic_X + 2
        PictureBox1.Height = pic_Y + 2
        PictureBox1.Top = (GB1.Height - PictureBox1.Height) / 2 + 3
        PictureBox1.Left = (GB1.Width - PictureBox1.Width) / 2
        Dim Disp_Type As Short = 0, For_Temp As Short = 0, Tu_Temp As String
        If AA <> "" Then
            ' The 35 header characters plus the 6 of "[PIC0]" end at position 41, so the mode
            ' digit is character 42 and the two-digit picture count is at 43–44. Button5 writes
            ' them in that layout.
            Disp_Type = Val(Mid(TEXT_RTF, 42, 1))
            If Disp_Type = 0 Then
                Rad1.Checked = True
            Else
                If Disp_Type = 1 Then
                    Rad2.Checked = True
                Else
                    If Disp_Type = 2 Then
                        Rad3.Checked = True
                    End If
                End If
            End If
            ' The stored count is converted to the last index. A count of "03" loops over [PICX0]
            ' to [PICX2].
            Disp_Type = CShort(Val(Mid(TEXT_RTF, 43, 2)) - 1)
            For For_Temp = 0 To Disp_Type
                Tu_Temp = RTF_Find(TEXT_RTF, "[PICX" & For_Temp & "]")
                ' Dir returns an empty string for a missing file, so paths that no longer exist
                ' are dropped silently and are not charged to the budget.
                If Tu_Temp <> "" And Dir(Tu_Temp) <> "" Then
                    ListBox1.Items.Add(Tu_Temp)
                    Tu_Yu_ADD(1)
                End If
            Next
        Else
            ListBox1.Items.Clear()
            Rad1.Checked = True
            PictureBox1.Image = Nothing
        End If
        ' Places the form 90 pixels below the main form's top edge and centres it horizontally
        ' over the main form.
        Me.Top = MainForm.Top + 90
        Me.Left = MainForm.Left + (MainForm.Width - Me.Width) / 2

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim A1 As New OpenFileDialog, Tu_A() As String, For_L As Integer, Add_Temp As String
        '图像(*.BMP;*.JPG;*.JPEG;*.PNG)|*.BMP;*.JPG;*.JPEG;*.PNG
        Timer1.Enabled = False
        With A1
            .Filter = "Image(*.BMP;*.JPG;*.JPEG;*.PNG)|*.BMP;*.JPG;*.JPEG;*.PNG;*.bmp;*.jpg;*.jpeg;*.png"
            .FilterIndex = 1			'filterindex属性用于设置或获取文件类型过滤器的索引，默认值是1，即第一个过滤器	
            .Title = GetINI("Botext", "TIPSTEXT6", "", LanguageFile)
            .Multiselect = True		'multiselect属性多选
            .ReadOnlyChecked = False	'readonlychecked属性用于获取和设置只读复选框的状态，即只读文本是否被选中
            .ShowReadOnly = True		'Showreadonly属性用于获取和设置对话框是否包含只读复选框
        End With
        If A1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Tu_A = A1.FileNames
            Add_Temp = ""
            For For_L = 0 To Tu_A.Length - 1
                Add_Temp = Tu_A(For_L)
                ' The budget is charged before the check. A picture that would take it below zero
                ' is refunded by Tu_Yu_Dell and never added.
                Tu_Yu_ADD(1)
                If Tu_Yu_data < 0 Then
                    If MessageBox.Show(GetINI("PGForm", "PGLABEL8", "", LanguageFile), GetINI("Botext", "TIPS1", "", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                        Tu_Yu_Dell()
                        ' Setting the counter to the array length makes the following Next step
                        ' past the end, so the rest of the selection is skipped after the first
                        ' rejected file.
                        For_L = Tu_A.Length
                    End If
                Else
                    ListBox1.Items.Add(Add_Temp)
                End If
            Next
            ' Previews the last path the loop reached, which is the rejected file when the loop
            ' stopped early.
            Pil_Show(PictureBox1, Image.FromFile(Add_Temp))
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Timer1.Enabled = False
        ' With no selection, SelectedItem is Nothing, which VB compares as equal to "", so nothing
        ' is removed and no budget is refunded.
        If ListBox1.SelectedItem <> "" Then
            DelPil = True
            ListBox1.Items.Remove(ListBox1.SelectedItem)
            Tu_Yu_Dell()
            PictureBox1.Image = Nothing
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Tu_Page_Inier As String = ""
        Dim FX_X As Integer, FX_Y As Integer, For_A As Short, Temp_ListAP As Short = 0
        Dim Temp_PicD As Short

        If ListBox1.Items.Count <> 0 Then
            Tu_Page_Inier = "[PIC0]"
            If FX_Now = 1 Then
                ' FX_X and FX_Y repeat the width and height arithmetic from load.
                FX_X = CInt(Val(Mid(MainForm.RTF_FX1.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX1.Text, 3, 3)))
                FX_Y = CInt(Val(Mid(MainForm.RTF_FX1.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX1.Text, 6, 2)))
                ' SelectionStart is zero-based, so these writes replace characters 14 and 15 (as
                ' Mid counts them) with "1" and "5".
                MainForm.RTF_FX1.SelectionStart = 13
                MainForm.RTF_FX1.SelectionLength = 1
                MainForm.RTF_FX1.SelectedText = 1
                MainForm.RTF_FX1.SelectionStart = 14
                MainForm.RTF_FX1.SelectionLength = 1
                MainForm.RTF_FX1.SelectedText = 5
                ' Mode digit: 0 for Rad1, 1 for Rad2, and 2 when neither is checked.
                If Rad1.Checked = True Then
                    Tu_Page_Inier += "0"
                Else
                    If Rad2.Checked = True Then
                        Tu_Page_Inier += "1"
                    Else
                        Tu_Page_Inier += "2"
                    End If
                End If
                Temp_ListAP = CShort(ListBox1.Items.Count)
                ' The count is padded to two digits so load can read it at positions 43–44. For
                ' example, 7 pictures give "07".
                If Temp_ListAP < 10 Then
                    Tu_Page_Inier += "0" & Temp_ListAP
                Else
                    Tu_Page_Inier += CStr(Temp_ListAP)
                End If
                For For_A = 0 To Temp_ListAP - 1
                    ' Each path is wrapped in its own index tag. The second picture becomes
                    ' "[PICX1]path[PICX1]", which load finds with the matching RTF_Find key.
                    Tu_Page_Inier += "[PICX" & For_A & "]" & ListBox1.Items(For_A).ToString & "[PICX" & For_A & "]"
                Next
                Tu_Page_Inier += "[PIC0]"
                ' A text length of exactly 35 means only the header exists, so the block is
                ' appended. Otherwise everything after the header is replaced, so an older block
                ' is overwritten rather than duplicated.
                If MainForm.RTF_FX1.TextLength = 35 Then
                    MainForm.RTF_FX1.Text = MainForm.RTF_FX1.Text & Tu_Page_Inier
                Else
                    MainForm.RTF_FX1.SelectionStart = 35
                    MainForm.RTF_FX1.SelectionLength = MainForm.RTF_FX1.TextLength - 35
                    MainForm.RTF_FX1.SelectedText = Tu_Page_Inier
                End If
            Else
                If FX_Now = 2 Then
                    FX_X = CInt(Val(Mid(MainForm.RTF_FX2.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX2.Text, 3, 3)))
                    FX_Y = CInt(Val(Mid(MainForm.RTF_FX2.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX2.Text, 6, 2)))
                    MainForm.RTF_FX2.SelectionStart = 13
                    MainForm.RTF_FX2.SelectionLength = 1
                    MainForm.RTF_FX2.SelectedText = 1
                    MainForm.RTF_FX2.SelectionStart = 14
                    MainForm.RTF_FX2.SelectionLength = 1
                    MainForm.RTF_FX2.SelectedText = 5
                    If Rad1.Checked = True Then
                        Tu_Page_Inier += "0"
                    Else
                        If Rad2.Checked = True Then
                            Tu_Page_Inier += "1"
                        Else
                            Tu_Page_Inier += "2"
                        End If
                    End If
                    Temp_PicD = CShort(ListBox1.Items.Count)
                    If Temp_PicD < 10 Then
                        Tu_Page_Inier += "0" & Temp_PicD
                    Else
                        Tu_Page_Inier += CStr(Temp_PicD)
                    End If
                    For For_A = 0 To Temp_PicD - 1
                        Tu_Page_Inier += "[PICX" & For_A & "]" & ListBox1.Items(For_A).ToString & "[PICX" & For_A & "]"
                    Next
                    Tu_Page_Inier += "[PIC0]"
                    If MainForm.RTF_FX2.TextLength = 35 Then
                        MainForm.RTF_FX2.Text = MainForm.RTF_FX2.Text & Tu_Page_Inier
                    Else
                        MainForm.RTF_FX2.SelectionStart = 35
                        MainForm.RTF_FX2.SelectionLength = MainForm.RTF_FX2.TextLength - 35
                        MainForm.RTF_FX2.SelectedText = Tu_Page_Inier
                    End If
                Else
                    If FX_Now = 3 Then
                        FX_X = CInt(Val(Mid(MainForm.RTF_FX3.Text, 8, 3)) - Val(Mid(MainForm.RTF_FX3.Text, 3, 3)))
                        FX_Y = CInt(Val(Mid(MainForm.RTF_FX3.Text, 11, 2)) - Val(Mid(MainForm.RTF_FX3.Text, 6, 2)))
                        MainForm.RTF_FX3.SelectionStart = 13
                        MainForm.RTF_FX3.SelectionLength = 1
                        MainForm.RTF_FX3.SelectedText = 1
                        MainForm.RTF_FX3.SelectionStart = 14
                        MainForm.RTF_FX3.SelectionLength = 1
                        MainForm.RTF_FX3.SelectedText = 5
                        If Rad1.Checked = True Then
                            Tu_Page_Inier += "0"
                        Else
                            If Rad2.Checked = True Then
                                Tu_Page_Inier += "1"
                            Else
                                Tu_Page_Inier += "2"
                            End If
                        End If
                        Temp_PicD = CShort(ListBox1.Items.Count)
                        If Temp_PicD < 10 Then
                            Tu_Page_Inier += "0" & Temp_PicD
                        Else
                            Tu_Page_Inier += CStr(Temp_PicD)
                        End If
                        For For_A = 0 To Temp_PicD - 1
                            Tu_Page_Inier += "[PICX" & For_A & "]" & ListBox1.Items(For_A).ToString & "[PICX" & For_A & "]"
                        Next
                        Tu_Page_Inier += "[PIC0]"
                        If MainForm.RTF_FX3.TextLength = 35 Then
                            MainForm.RTF_FX3.Text = MainForm.RTF_FX3.Text & Tu_Page_Inier
                        Else
                            MainForm.RTF_FX3.SelectionStart = 35
                            MainForm.RTF_FX3.SelectionLength = MainForm.RTF_FX3.TextLength - 35
                            MainForm.RTF_FX3.SelectedText = Tu_Page_Inier
                        End If
                    End If
                End If
            End If
            ' Only after the slot text is saved are the first picture in the list and the current
            ' LED_No and FX_Now passed on to MainForm's Speed_ACTN_True and Pil_Main.
            RTF_SaveAll()
            MainForm.Speed_ACTN_True(LED_No, True)
            Pil_Main(LED_No, FX_Now, Image.FromFile(ListBox1.Items(0).ToString))
        Else
            Dim RTFx As New RichTextBox
            If FX_Now = 1 Then
                RTFx = MainForm.RTF_FX1
            Else
                If FX_Now = 2 Then
                    RTFx = MainForm.RTF_FX2
                Else
                    If FX_Now = 3 Then
                        RTFx = MainForm.RTF_FX3
                    End If
                End If
            End If
            ' An empty list removes an existing block. The header from zero-based offset 12 is
            ' overwritten with a fixed string, and a fixed reset string is passed to FX_Datini.
            ' The text after character 35 is deleted, then the slot is saved and Del_YU is called
            ' for it.
            If InStr(RTFx.Text, "[PIC0]") <> 0 Then
                RTFx.SelectionStart = 12
                RTFx.SelectionLength = 12
                RTFx.SelectedText = "00000030300101100000000"
                MainForm.FX_Datini("00000000000000000030300101100000000")
                RTFx.SelectionStart = 35
                RTFx.SelectionLength = RTFx.TextLength - 35
                RTFx.SelectedText = ""
                RTF_SaveAll()
                MainForm.Del_YU(FX_Now)
            End If
        End If
        Me.Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' Errors such as a missing or unreadable file, or a null selection, jump to EE1. The
        ' preview is then simply left unchanged.
        On Error GoTo EE1
        Timer1.Enabled = False
        If DelPil = False Then
            ' Only a real selection change previews. After a removal the flag suppresses this and
            ' is cleared on the next line.
            Pil_Show(PictureBox1, Image.FromFile(ListBox1.SelectedItem.ToString))
        End If
        DelPil = False
EE1:
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Yu_Pil records whether the cycling preview is running. The button caption toggles with
        ' it. Adding, removing or selecting a picture stops the timer, and then a click starts it.
        If Yu_Pil = False Or Timer1.Enabled = False Then
            Timer1.Enabled = True
            Yu_Pil = True
            Button7.Text = GetINI("PGForm", "PGLABEL9", "", LanguageFile)
        Else
            ' This branch is reached only when the cycle was started here and the timer is still
            ' running.
            Timer1.Enabled = False
            Yu_Pil = False
            Button7.Text = GetINI("MENU", "PREVIEW", "", LanguageFile)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ListBox1.Items.Count <> 0 Then
            ' This guard is needed because the list may have shrunk since the last tick, which
            ' would leave PIC_ID1 out of range.
            If PIC_ID1 >= ListBox1.Items.Count Then PIC_ID1 = 0
            Pil_Show(PictureBox1, Image.FromFile(ListBox1.Items(PIC_ID1).ToString))
            PIC_ID1 += 1
            ' Wraps after the last picture. With three items the timer shows indexes 0, 1, 2, 0,
            ' and so on.
            If PIC_ID1 = ListBox1.Items.Count Then PIC_ID1 = 0
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ii As Integer = ListBox1.SelectedIndex, Temp0 As Object
        ' Index 0 cannot move up, and -1 (no selection) fails the same test.
        If ii > 0 Then
            Temp0 = ListBox1.SelectedItem
            ListBox1.Items.RemoveAt(ii)
            ' Swaps the item with the one above it by removing and re-inserting. For [A,B,C] with
            ' C selected, the list goes [A,B], then [A,B,B], then [A,B], and finally [A,C,B].
            ListBox1.Items.Insert(ii, ListBox1.Items(ii - 1))
            ListBox1.Items.RemoveAt(ii - 1)
            ListBox1.Items.Insert(ii - 1, Temp0)
            ListBox1.SelectedIndex = ii - 1
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ii As Integer = ListBox1.SelectedIndex, Temp0 As Object
        ' Excludes the last item and the no-selection case.
        If ii < ListBox1.Items.Count - 1 And ii <> -1 Then
            Temp0 = ListBox1.SelectedItem
            ListBox1.Items.RemoveAt(ii)
            ' Re-inserting one place later swaps the item with its lower neighbour. For [A,B,C]
            ' with A selected, the list goes [B,C] and then [B,A,C].
            ListBox1.Items.Insert(ii + 1, Temp0)
            ListBox1.SelectedIndex = ii + 1
        End If
    End Sub
    Public Function Tu_Yu_ADD(ByVal i As Short) As Short
        ' Each picture costs LED_X × LED_Y / 4 / 1024 K, times i. For example, a 64 × 32 display
        ' costs 2048 / 4 / 1024 = 0.5 K per picture, so the starting 120 K allows 240 pictures.
        Tu_Yu_data = Tu_Yu_data - (i * LED_Y * LED_X) / 4 / 1024
        Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":" & Tu_Yu_data & "K"

    End Function

    Public Function Tu_Yu_Dell() As Short
        ' Refunds exactly one picture's share at the same rate that Tu_Yu_ADD charges, then
        ' refreshes the label.
        Tu_Yu_data = Tu_Yu_data + (LED_Y * LED_X) / 4 / 1024
        Label1.Text = GetINI("PGForm", "PGLABEL0", "", LanguageFile) & ":" & Tu_Yu_data & "K"
    End Function
End Class
