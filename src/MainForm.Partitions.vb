' Drives a grid of fifteen partition picture boxes named Pic plus two digits, where the tens digit
' picks a group from 1 to 5 and the units digit picks a partition from 1 to 3. A mouse-down
' selects a box: it clears the other borders, enables that group's TA/TS/TT controls, calls
' RTF_Load for the group and passes that partition's RTF_FX1..3 text to FX_Datini. A right click
' or a second press then opens the CTR1 menu at the cursor position that MouseMove saved in
' M_X/M_Y. MouseMove may also show the FXYL1 preview, and MouseLeave closes it. RTFForm_Show opens
' the text editor and fills its controls from fixed-position fields in the current partition's
' text.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Selection work runs only when the clicked box has no border, so pressing the box that is
	''' already selected does not reload anything. Pic_Dou_Ci counts presses on the selected box.
	''' For example, a first click on Pic32 gives group 3 and partition 2, loads RTF_FX2.Text, sets
	''' the border and leaves Pic_Dou_Ci at 1. A second press raises it to 2, which opens the menu
	''' when Pic_Dou() is False.
	''' </summary>
	Private Sub Pic11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic11.MouseDown, Pic21.MouseDown, Pic22.MouseDown, Pic23.MouseDown, Pic31.MouseDown, Pic32.MouseDown, Pic33.MouseDown, Pic41.MouseDown, Pic42.MouseDown, Pic43.MouseDown, Pic51.MouseDown, Pic52.MouseDown, Pic53.MouseDown, Pic12.MouseDown, Pic13.MouseDown
		Dim kk1 As String = CType(sender, PictureBox).Name
		Dim o_Bk As PictureBox = CType(sender, PictureBox)
		
		If o_Bk.BorderStyle = BorderStyle.None Then
			' The count restarts so the press that selects a new box counts as the first one.
			Pic_Dou_Ci = 0
			
			Dim ii As String = Replace(kk1, "Pic", "")
			If FXYL1.Visible = True Then FXYL1.Close()
			
			Pic_BK_Ture(ii)
			' A fixed string is passed to FX_Datini first, but only when a group was already
			' loaded (LED_No is not zero).
			If LED_No <> 0 Then FX_Datini("00000000000000000030300101100000000")
			
			FX_Now = 1
			' Integer division keeps the tens digit, so "32" gives group "3" and only TA3/TS3/TT3
			' stay enabled.
			LED_CS_Ture(CStr(Val(ii) \ 10))
			
			' For Pic32, 32 \ 10 gives LED_No = 3 and 32 Mod 10 gives LED_FX_No = 2. FX_Now then
			' steers the menu checks and RTFForm_Show to the same partition.
			LED_No = CLng(Replace(kk1, "Pic", "")) \ 10
			LED_FX_No = CDbl(Replace(kk1, "Pic", "")) Mod 10
			FX_Now = LED_FX_No
			
			' RTF_Load is called with the group number before the partition text is read from
			' RTF_FX1..3.
			RTF_Load(LED_No)
			If LED_FX_No = 1 Then
				FX_Datini(RTF_FX1.Text)
			ElseIf LED_FX_No = 2 Then
				FX_Datini(RTF_FX2.Text)
			ElseIf LED_FX_No = 3 Then
				FX_Datini(RTF_FX3.Text)
			End If
			
			' The border is the selection marker. The check above and Pic_BK_Ture both rely on it.
			o_Bk.BorderStyle = BorderStyle.Fixed3D
			
		End If
		Pic_Dou_Ci = Pic_Dou_Ci + 1
		' M_X/M_Y come from the last MouseMove over a partition box, and the menu opens 5 pixels
		' to the right of that point.
		Dim Ppint As New Point(M_X + 5, M_Y)
		
		' MM holds what RTF_Find returns for the seven content tags; only indexes 0 to 6 are
		' filled.
		Dim MM(10) As String
		MM(0) = ""
		MM(1) = ""
		MM(2) = ""
		MM(3) = ""
		MM(4) = ""
		MM(5) = ""
		MM(6) = ""
		MM(7) = ""
		MM(8) = ""
		MM(9) = ""
		
		If e.Button = Windows.Forms.MouseButtons.Right Then
			' A right click resets the counter so it never adds toward a second-press menu.
			Pic_Dou_Ci = 0
			
			If FX_Now = 1 Then
				MM(0) = RTF_Find(RTF_FX1.Text, "[RTF0]")
				MM(1) = RTF_Find(RTF_FX1.Text, "[TIM0]")
				MM(2) = RTF_Find(RTF_FX1.Text, "[TWR0]")
				MM(3) = RTF_Find(RTF_FX1.Text, "[PIC0]")
				MM(4) = RTF_Find(RTF_FX1.Text, "[GIF0]")
				MM(5) = RTF_Find(RTF_FX1.Text, "[DAT0]")
				MM(6) = RTF_Find(RTF_FX1.Text, "[TEM0]")
			ElseIf FX_Now = 2 Then
				MM(0) = RTF_Find(RTF_FX2.Text, "[RTF0]")
				MM(1) = RTF_Find(RTF_FX2.Text, "[TIM0]")
				MM(2) = RTF_Find(RTF_FX2.Text, "[TWR0]")
				MM(3) = RTF_Find(RTF_FX2.Text, "[PIC0]")
				MM(4) = RTF_Find(RTF_FX2.Text, "[GIF0]")
				MM(5) = RTF_Find(RTF_FX2.Text, "[DAT0]")
				MM(6) = RTF_Find(RTF_FX2.Text, "[TEM0]")
			ElseIf FX_Now = 3 Then
				MM(0) = RTF_Find(RTF_FX3.Text, "[RTF0]")
				MM(1) = RTF_Find(RTF_FX3.Text, "[TIM0]")
				MM(2) = RTF_Find(RTF_FX3.Text, "[TWR0]")
				MM(3) = RTF_Find(RTF_FX3.Text, "[PIC0]")
				MM(4) = RTF_Find(RTF_FX3.Text, "[GIF0]")
				MM(5) = RTF_Find(RTF_FX3.Text, "[DAT0]")
				MM(6) = RTF_Find(RTF_FX3.Text, "[TEM0]")
			End If
			' The delete item is enabled only when at least one of the seven tags returns
			' non-empty text.
			If MM(0) = "" And MM(1) = "" And MM(2) = "" And MM(3) = "" And MM(4) = "" And MM(5) = "" And MM(6) = "" Then
				DelTool4.Enabled = False
			Else
				DelTool4.Enabled = True
			End If
			CTR1.Show(o_Bk, Ppint)
		End If
		
		ToolTip1.SetToolTip(o_Bk, "")
		
		' The counter is reset after the check whether or not the menu was shown, so the next
		' press starts a new pair.
		If Pic_Dou_Ci >= 2 Then
			If Pic_Dou() = False Then
				If FX_Now = 1 Then
					MM(0) = RTF_Find(RTF_FX1.Text, "[RTF0]")
					MM(1) = RTF_Find(RTF_FX1.Text, "[TIM0]")
					MM(2) = RTF_Find(RTF_FX1.Text, "[TWR0]")
					MM(3) = RTF_Find(RTF_FX1.Text, "[PIC0]")
					MM(4) = RTF_Find(RTF_FX1.Text, "[GIF0]")
					MM(5) = RTF_Find(RTF_FX1.Text, "[DAT0]")
					MM(6) = RTF_Find(RTF_FX1.Text, "[TEM0]")
				ElseIf FX_Now = 2 Then
					MM(0) = RTF_Find(RTF_FX2.Text, "[RTF0]")
					MM(1) = RTF_Find(RTF_FX2.Text, "[TIM0]")
					MM(2) = RTF_Find(RTF_FX2.Text, "[TWR0]")
					MM(3) = RTF_Find(RTF_FX2.Text, "[PIC0]")
					MM(4) = RTF_Find(RTF_FX2.Text, "[GIF0]")
					MM(5) = RTF_Find(RTF_FX2.Text, "[DAT0]")
					MM(6) = RTF_Find(RTF_FX2.Text, "[TEM0]")
				ElseIf FX_Now = 3 Then
					MM(0) = RTF_Find(RTF_FX3.Text, "[RTF0]")
					MM(1) = RTF_Find(RTF_FX3.Text, "[TIM0]")
					MM(2) = RTF_Find(RTF_FX3.Text, "[TWR0]")
					MM(3) = RTF_Find(RTF_FX3.Text, "[PIC0]")
					MM(4) = RTF_Find(RTF_FX3.Text, "[GIF0]")
					MM(5) = RTF_Find(RTF_FX3.Text, "[DAT0]")
					MM(6) = RTF_Find(RTF_FX3.Text, "[TEM0]")
				End If
				
				If MM(0) = "" And MM(1) = "" And MM(2) = "" And MM(3) = "" And MM(4) = "" And MM(5) = "" And MM(6) = "" Then
					DelTool4.Enabled = False
				Else
					DelTool4.Enabled = True
				End If
				CTR1.Show(o_Bk, Ppint)
			End If
			
			Pic_Dou_Ci = 0
		End If
	End Sub
	''' <summary>
	''' The units digit (fifth character of the name) becomes a Roman numeral label, so Pic32 gives
	''' "II" and a preview caption of "II Partition Preview".
	''' </summary>
	Private Sub Pic11_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic11.MouseMove, Pic21.MouseMove, Pic22.MouseMove, Pic23.MouseMove, Pic31.MouseMove, Pic32.MouseMove, Pic33.MouseMove, Pic41.MouseMove, Pic42.MouseMove, Pic43.MouseMove, Pic51.MouseMove, Pic52.MouseMove, Pic53.MouseMove, Pic12.MouseMove, Pic13.MouseMove
		Dim L_No As String = ""
		' These coordinates are the menu position that the mouse-down handler uses.
		M_X = e.X
		M_Y = e.Y
		
		PIC_Lines = CType(sender, PictureBox)
		Dim FX As PictureBox = CType(sender, PictureBox)
		If Mid(FX.Name, 5, 1) = "1" Then
			L_No = "I"
		ElseIf Mid(FX.Name, 5, 1) = "2" Then
			L_No = "II"
		ElseIf Mid(FX.Name, 5, 1) = "3" Then
			L_No = "III"
		End If
		YL_Char = L_No & " Partition Preview"
		
		ToolTip1.SetToolTip(FX, L_No)
		' The tooltip is turned off while the preview may open and back on afterwards.
		ToolTip1.Active = False
		
		' The preview opens only if it is not already shown, the box has an image and YL_Ture is
		' not zero. FXPil_D tells the preview which box to show.
		If FXYL1.Visible = False And IsNothing(FX.Image) = False And YL_Ture <> 0 Then
			FXPil_D = FX
			FXYL1.Show()
		End If
		ToolTip1.Active = True
	End Sub
	
	Private Sub Pic11_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic11.MouseLeave, Pic21.MouseLeave, Pic22.MouseLeave, Pic23.MouseLeave, Pic31.MouseLeave, Pic32.MouseLeave, Pic33.MouseLeave, Pic41.MouseLeave, Pic42.MouseLeave, Pic43.MouseLeave, Pic51.MouseLeave, Pic52.MouseLeave, Pic53.MouseLeave, Pic12.MouseLeave, Pic13.MouseLeave
		If FXYL1.Visible = True Then
			FXYL1.Close()
		End If
	End Sub
	
	
	''' <summary>
	''' Moving over the form, its panels or the tool areas hides ActPil1.
	''' </summary>
	Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Panel1.MouseMove, Panel4.MouseMove, Pic1.MouseMove, Tool2.MouseMove, Tool3.MouseMove, Tool4.MouseMove, Pic2.MouseMove, Pic3.MouseMove, Pic4.MouseMove, Pic5.MouseMove
		ActPil1.Visible = False
		
	End Sub
	
	''' <summary>
	''' Removes the border from every partition box except the one whose two-digit code equals i.
	''' The caller sets the chosen box's border afterwards, and the function returns no value.
	''' </summary>
	Function Pic_BK_Ture(ByVal i As String) As Short
		
		If i <> "11" Then Pic11.BorderStyle = BorderStyle.None
		If i <> "12" Then Pic12.BorderStyle = BorderStyle.None
		If i <> "13" Then Pic13.BorderStyle = BorderStyle.None
		If i <> "21" Then Pic21.BorderStyle = BorderStyle.None
		If i <> "22" Then Pic22.BorderStyle = BorderStyle.None
		If i <> "23" Then Pic23.BorderStyle = BorderStyle.None
		If i <> "31" Then Pic31.BorderStyle = BorderStyle.None
		If i <> "32" Then Pic32.BorderStyle = BorderStyle.None
		If i <> "33" Then Pic33.BorderStyle = BorderStyle.None
		If i <> "41" Then Pic41.BorderStyle = BorderStyle.None
		If i <> "42" Then Pic42.BorderStyle = BorderStyle.None
		If i <> "43" Then Pic43.BorderStyle = BorderStyle.None
		If i <> "51" Then Pic51.BorderStyle = BorderStyle.None
		If i <> "52" Then Pic52.BorderStyle = BorderStyle.None
		If i <> "53" Then Pic53.BorderStyle = BorderStyle.None
		
	End Function
	''' <summary>
	''' Disables all fifteen TA/TS/TT controls, then enables the three that belong to group i. A
	''' number outside 1 to 5 leaves them all disabled, and non-numeric text makes CDbl throw.
	''' </summary>
	Function LED_CS_Ture(ByVal i As String) As Short
		TA1.Enabled = False
		TS1.Enabled = False
		TT1.Enabled = False
		TA2.Enabled = False
		TS2.Enabled = False
		TT2.Enabled = False
		TA3.Enabled = False
		TS3.Enabled = False
		TT3.Enabled = False
		TA4.Enabled = False
		TS4.Enabled = False
		TT4.Enabled = False
		TA5.Enabled = False
		TS5.Enabled = False
		TT5.Enabled = False
		If CDbl(i) = 1 Then
			TA1.Enabled = True
			TS1.Enabled = True
			TT1.Enabled = True
		End If
		If CDbl(i) = 2 Then
			TA2.Enabled = True
			TS2.Enabled = True
			TT2.Enabled = True
		End If
		If CDbl(i) = 3 Then
			TA3.Enabled = True
			TS3.Enabled = True
			TT3.Enabled = True
		End If
		If CDbl(i) = 4 Then
			TA4.Enabled = True
			TS4.Enabled = True
			TT4.Enabled = True
		End If
		If CDbl(i) = 5 Then
			TA5.Enabled = True
			TS5.Enabled = True
			TT5.Enabled = True
		End If
	End Function
	''' <summary>
	''' Sets the Visible state of group j's three boxes to i. When j is 0, all five groups change;
	''' any other value changes nothing.
	''' </summary>
	Function Pic_Hild(ByVal i As Boolean, ByVal j As Short) As Short
		If j = 1 Or j = 0 Then
			Pic11.Visible = i
			Pic12.Visible = i
			Pic13.Visible = i
		End If
		If j = 2 Or j = 0 Then
			Pic21.Visible = i
			Pic22.Visible = i
			Pic23.Visible = i
		End If
		If j = 3 Or j = 0 Then
			Pic31.Visible = i
			Pic32.Visible = i
			Pic33.Visible = i
		End If
		If j = 4 Or j = 0 Then
			Pic41.Visible = i
			Pic42.Visible = i
			Pic43.Visible = i
		End If
		If j = 5 Or j = 0 Then
			Pic51.Visible = i
			Pic52.Visible = i
			Pic53.Visible = i
		End If
	End Function
	''' <summary>
	''' Shows RTFForm modeless, fills its lists and then loads settings from the current partition's
	''' text. WDini_Ture stays False while the controls are filled and is set True at the end. Any
	''' runtime error jumps to ERR1, which applies default settings instead.
	''' </summary>
	Function RTFForm_Show() As Short
		On Error GoTo ERR1
		VB6.ShowForm(RTFForm, VB6.FormShowConstants.Modeless, Me)
		WDini_Ture = False
		
		RTFForm.Font1.Items.AddRange(Font_Str)
		Dim ss1, ss2 As String
		Dim i_a, i_s, i_t As Short
		Dim kk, ii, jj As Integer
		Dim Str_Len As String = ""
		
		' "RB" displays get seven colour images and others get three. The colour index mapping
		' below relies on these counts.
		If LED_Type = "RB" Then
			For kk = 0 To 6
				Colorim(kk) = RTFForm.RGBImage.Images(kk)
				RTFForm.Color1.Items.Add(Colorim(kk))
			Next
		Else
			For kk = 0 To 2
				Colorim(kk) = RTFForm.Ycolor.Images(kk)
				RTFForm.Color1.Items.Add(Colorim(kk))
			Next
			
		End If
		' The 33 offsets run from -16 to 16, matching the stored values, which are biased by 16.
		For jj = -16 To 16
			RTFForm.ToolSXX1.Items.Add(jj)
			RTFForm.ToolSYY1.Items.Add(jj)
		Next
		
		' Builds 16 sizes: steps of 1 from 5 to 12, then steps of 2 from 14 to 28. A stored index
		' therefore maps to a size, for example index 7 to size 12.
		i_s = 5
		For ii = 1 To 16
			RTFForm.FontSize1.Items.Add(i_s)
			If i_s < 12 Then
				i_s = i_s + 1
			Else
				i_s = i_s + 2
			End If
		Next
		ss1 = ""
		ss2 = ""
		Str_Len = ""
		
		If FX_Now = 1 Then
			ss1 = RTF_FX1.Text
		ElseIf FX_Now = 2 Then
			ss1 = RTF_FX2.Text
		ElseIf FX_Now = 3 Then
			ss1 = RTF_FX3.Text
		End If
		' A non-empty [TWR0] section means stored text settings exist. [TWR] holds the RTF content
		' itself.
		ss2 = RTF_Find(ss1, "[TWR0]")
		Str_Len = RTF_Find(ss1, "[TWR]")
		
		' The area width is characters 8–10 minus characters 3–5, and the height is characters
		' 11–12 minus characters 6–7. For example, "010" and "074" give a width of 64.
		i_a = Val(CDbl(Mid(ss1, 8, 3)) - CDbl(Mid(ss1, 3, 3)))
		FXX_LS = i_a
		i_t = Val(CDbl(Mid(ss1, 11, 2)) - CDbl(Mid(ss1, 6, 2)))
		FYY_LS = i_t
		
		' The preview is 2 pixels larger than the area and centred in GB1 with a 3-pixel downward
		' shift. The edit boxes are 4 pixels larger, and Ric2/Ri1 get 20 more pixels of width.
		RTFForm.PictureBox1.Width = i_a + 2
		RTFForm.PictureBox1.Height = i_t + 2
		RTFForm.PictureBox1.Top = ((RTFForm.GB1.Height - RTFForm.PictureBox1.Height) / 2) + 3
		RTFForm.PictureBox1.Left = (RTFForm.GB1.Width - RTFForm.PictureBox1.Width) / 2
		RTFForm.Ric2.Height = i_t + 4
		RTFForm.Ric2.Width = i_a + 4 + 16 + 4
		Ri1.Height = i_t + 4
		Ri1.Width = i_a + 4 + 16 + 4
		RTFForm.RTYL1.Height = i_t + 4
		RTFForm.RTYL1.Width = i_a + 4
		If ss2 <> "" Then
			
			' Character 42 selects ComeText1 when it is 1 and RiText1 when it is 2; any other
			' value clears both.
			LED_DQ_LS = CShort(Mid(ss1, 42, 1))
			If LED_DQ_LS = 1 Then
				RTFForm.ComeText1.Checked = True
			ElseIf LED_DQ_LS = 2 Then
				RTFForm.RiText1.Checked = True
			Else
				RTFForm.ComeText1.Checked = False
				RTFForm.RiText1.Checked = False
			End If
			' Characters 43–44 and 45–46 are offsets stored plus 16, so "14" becomes -2.
			i_a = CShort(Mid(ss1, 43, 2))
			RTFForm.ToolSXX1.Text = CStr(i_a - 16)
			i_t = CShort(Mid(ss1, 45, 2))
			RTFForm.ToolSYY1.Text = CStr(i_t - 16)
			
			' Character 47 set to 0 selects RadD1; anything else selects RadS1.
			i_a = CShort(Mid(ss1, 47, 1))
			If i_a = 0 Then
				RTFForm.RadD1.Checked = True
			Else
				RTFForm.RadS1.Checked = True
			End If
			' An index from characters 48–49 that is past the end of the list falls back to the
			' first size.
			i_t = RTFForm.FontSize1.Items.Count
			i_a = CShort(Mid(ss1, 48, 2))
			If i_a >= i_t Then
				RTFForm.FontSize1.SelectedIndex = 0
			Else
				RTFForm.FontSize1.SelectedIndex = i_a
			End If
			i_t = RTFForm.Color1.Items.Count
			' Character 50 is the colour index, and it also falls back to 0 when it is out of
			' range.
			i_a = CShort(Mid(ss1, 50, 1))
			If i_a >= i_t Then
				RTFForm.Color1.SelectedIndex = 0
			Else
				RTFForm.Color1.SelectedIndex = i_a
			End If
			
			If Mid(ss1, 51, 1) = "1" Then RTFForm.ChSF1.Checked = True Else RTFForm.ChSF1.Checked = False
			RTFForm.Find_Font(RTF_Find(ss1, "[RFONT]"))
			
			' Mono's RTF ends the last line with \par, which it reads back as one more line.
			RTFForm.RichTextBox1.Rtf = Str_Len.Replace("\par" & vbLf & "}", "}")
			' Windows raises TextChanged when Rtf is set (the character count); Mono does not.
			RTFForm.RichTextBox1_TextChanged(Nothing, Nothing)
			
		Else
			RTFForm.RichTextBox1.Text = ""
			RTFForm.RadD1.Checked = True
			RTFForm.ToolSXX1.Text = CStr(0)
			RTFForm.ToolSYY1.Text = "-2"
			RTFForm.Font1.Text = "Arial"
			RTFForm.FontSize1.Text = CStr(12)
			RTFForm.Color1.SelectedIndex = 0
			RTFForm.ChSF1.Checked = False
		End If
		' Placing the caret at the end with the chosen font and colour makes new typing use those
		' settings.
		RTFForm.RichTextBox1.SelectionStart = RTFForm.RichTextBox1.TextLength
		RTFForm.RichTextBox1.SelectionLength = 1
		RTFForm.RichTextBox1.SelectionFont = New Font(RTFForm.Font1.Text, CSng(RTFForm.FontSize1.Text))
		
		' Index 0 and any unlisted index give white on "RB" displays. On other displays every
		' index other than 1 or 2 gives yellow.
		If LED_Type = "RB" Then
			If RTFForm.Color1.SelectedIndex = 1 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Red
			ElseIf RTFForm.Color1.SelectedIndex = 2 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Lime
			ElseIf RTFForm.Color1.SelectedIndex = 3 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Yellow
			ElseIf RTFForm.Color1.SelectedIndex = 4 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Blue
			ElseIf RTFForm.Color1.SelectedIndex = 5 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Fuchsia
			ElseIf RTFForm.Color1.SelectedIndex = 6 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Cyan
			Else
				RTFForm.RichTextBox1.SelectionColor = Color.White
			End If
		Else
			If RTFForm.Color1.SelectedIndex = 1 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Red
			ElseIf RTFForm.Color1.SelectedIndex = 2 Then
				RTFForm.RichTextBox1.SelectionColor = Color.Lime
			Else
				RTFForm.RichTextBox1.SelectionColor = Color.Yellow
			End If
			
		End If
		WDini_Ture = True
		RTF_YL_Ture = False
		Exit Function
' On error the form gets the same defaults as the empty-text branch, plus a colour chosen by
' LED_Type.
ERR1: 
		RTFForm.RichTextBox1.Text = ""
		RTFForm.RadD1.Checked = True
		RTFForm.ToolSXX1.Text = CStr(0)
		RTFForm.ToolSYY1.Text = "-2"
		RTFForm.Font1.Text = "Arial"
		RTFForm.FontSize1.Text = CStr(12)
		
		RTFForm.Color1.SelectedIndex = 0
		RTFForm.ChSF1.Checked = False
		If LED_Type = "RB" Then
			RTFForm.RichTextBox1.SelectionColor = Color.White
		Else
			RTFForm.RichTextBox1.SelectionColor = Color.Yellow
		End If
		
		' The whole box takes the default colour so existing text matches new typing.
		RTFForm.RichTextBox1.ForeColor = RTFForm.RichTextBox1.SelectionColor
		WDini_Ture = True
		RTF_YL_Ture = False
		
	End Function
	
	Private Sub PICTool1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PICTool1.Click
		' The main form stays disabled while the modeless PicForm is open, which makes PicForm act
		' like a modal dialog.
		VB6.ShowForm(PicForm, VB6.FormShowConstants.Modeless, Me)
		Me.Enabled = False
	End Sub
	
	Private Sub GIFTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GIFTool.Click
		VB6.ShowForm(GifForm, VB6.FormShowConstants.Modeless, Me)
		Me.Enabled = False
	End Sub
	
	Private Sub WRTF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WRTF1.Click
		RTFForm_Show()
	End Sub
End Class
