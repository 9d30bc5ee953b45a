' Sets up the main form at start-up and drives its side toolbars and pop-up menus. On load it
' stops if another copy of the same executable is running, records and switches off system font
' smoothing, and fills the font list. It then reads language and settings INI values, loads the
' work data file into the hidden RTF1 box through JM_ini_New, and configures both serial ports
' before HID_ini runs last. The five-button toolbar handlers share one rule for placing their
' context menu next to the clicked button. FX_Now chooses which of RTF_FX1 to RTF_FX3 the TS, TT
' and Pic_Dou code reads. Pic_Dou opens an editor form that matches the tags found, and disables
' the main form while it is open.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills RTF1 from Path and derives LED_X and LED_Y from it. An empty path, a load error, blank
    ''' text, or an RTF_Find result for "[LED_LED]" other than "LCY" all reach Data_New_Csh, which
    ''' writes a default 64 by 32 record. It then updates Type1 and calls Win_ini with 200.
    ''' </summary>
    Function JM_ini_New(ByVal Path As String) As Integer
        ' Because of On Error GoTo, an exception such as an unreadable file in LoadFile resets the
        ' data to defaults instead of propagating.
        On Error GoTo Data_New_Csh '载入数据到画面
        If Path <> "" Then
            RTF1.LoadFile(Path)
        Else
            GoTo Data_New_Csh
        End If
        If Trim(RTF1.Text) = "" Or RTF_Find(RTF1.Text, "[LED_LED]") <> "LCY" Then
' The label sits inside the If branch, so the GoTo jumps and the failed content check run the same
' default-writing code.
Data_New_Csh:
            LED_X = 64
            LED_Y = 32
            ' Each setting is stored between two copies of its tag, e.g. "[LED_X]64[LED_X]", which
            ' is the tag form later passed to RTF_Find.
            RTF1.Text = "[LED_X]" + CStr(LED_X) + "[LED_X]" + vbCrLf + "[LED_Y]" + CStr(LED_Y) + "[LED_Y]" + vbCrLf + "[LED_LED]LCY[LED_LED]" + vbCrLf + "[Language]0[Language]" + vbCrLf
        Else
            ' Val gives 0 for non-numeric text. An LED_X above 160 is replaced by 64, while an
            ' LED_Y above 32 is clamped to 32; a stored width of 200 becomes 64 and a height of 48
            ' becomes 32.
            LED_X = Val(RTF_Find(RTF1.Text, "[LED_X]"))
            If LED_X > 160 Then
                LED_X = 64
            End If
            LED_Y = Val(RTF_Find(RTF1.Text, "[LED_Y]"))
            If LED_Y > 32 Then
                LED_Y = 32
            End If
        End If
        ' With the defaults this shows "Type:32X64", height first and then width.
        Type1.Text = "Type:" + CStr(LED_Y) + "X" + CStr(LED_X)
        Call [Win_ini](200)

    End Function

    ''' <summary>
    ''' Matches by process name first, then confirms by executable path, so a different program that
    ''' shares the name does not block start-up.
    ''' </summary>
    Function IsInstanceRunning() As Boolean
        Dim currentProcess As Process = Process.GetCurrentProcess
        For Each p As Process In Process.GetProcessesByName(currentProcess.ProcessName)
            ' Another process with the same name and a different Id counts only when the running
            ' assembly's path, with "/" turned into "\", matches that process's main module file.
            If p.Id <> currentProcess.Id AndAlso System.Reflection.Assembly.GetExecutingAssembly.Location.Replace("/", "\") = p.MainModule.FileName Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any error during load shows the reinstall message, and End then terminates the
        ' application.
        On Error GoTo SysError
        Me.Text = "MiniLED USB HID (WC32) " + BanBengV
        If Me.IsInstanceRunning Then
            ' Both texts come from the Botext section of LanguageFile. End stops the process
            ' immediately, so no further start-up code runs.
            MessageBox.Show(GetINI("Botext", "TIPSTEXT", "", LanguageFile), GetINI("Botext", "TIPS", "", LanguageFile), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If
        ' These controls only hold data for the form, so they are kept hidden.
        RTF1.Visible = False
        RTF_FX1.Visible = False
        RTF_FX2.Visible = False
        RTF_FX3.Visible = False
        PilText.Visible = False
        '*********记录并关闭系统字体平滑********************
        Dim WZXX_ZCB As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "FontSmoothing", String.Empty))
        ' The previous FontSmoothing value is kept in WZXX_ZCB_Ture. When it is non-zero,
        ' smoothing is turned off system-wide and saved to the user profile through
        ' SPIF_UPDATEINIFILE. An empty registry value leaves WZXX_ZCB_Ture unchanged.
        If WZXX_ZCB <> "" Then
            If WZXX_ZCB <> "0" Then
                WZXX_ZCB_Ture = WZXX_ZCB
                SystemParametersInfo(SPI_SETFONTSMOOTHING, 0, 0&, SPIF_UPDATEINIFILE)
            Else
                WZXX_ZCB_Ture = "0"
            End If
        End If

        For Each Font_Str_Tag As FontFamily In FontFamily.Families
            Font_CoBx.Items.Add(Font_Str_Tag.Name)
        Next
        ' Font_Str mirrors the combo box items in the same order. ReDim to Count - 1 gives exactly
        ' Count elements for CopyTo.
        ReDim Font_Str(Font_CoBx.Items.Count - 1)
        Font_CoBx.Items.CopyTo(Font_Str, 0) '编辑
        Me.Height = 420
        '系统上回记录
        Call Langua()
        Dim Text_PathT As String = My.Application.Info.DirectoryPath + "\Language\Simplified Chinese.ini"
        ' The Simplified and Traditional Chinese menu entries are hidden when their INI file is
        ' missing from the Language folder.
        If Dir(Text_PathT, vbNormal) = "" Then
            LTOOLS2.Visible = False
        End If
        Text_PathT = My.Application.Info.DirectoryPath + "\Language\Traditional Chinese.ini"
        If Dir(Text_PathT, vbNormal) = "" Then
            LTOOLS3.Visible = False
        End If
        Dim Form2TF As Integer = Val(GetINI("System", "Form2", "", SySpath))
        LED_Type = "RB" : On_ini = False
        Me.Width = 625
        ' Centres the form horizontally and places it 100 pixels above vertical centre. On a
        ' 1080-pixel-high screen with Height 420, Top is (1080-420)/2-100 = 230; a result of 0 or
        ' less becomes 20.
        Me.Top = CInt((My.Computer.Screen.Bounds.Height - Me.Height) / 2 - 100)
        If Me.Top <= 0 Then
            Me.Top = 20
        End If
        Me.Left = CInt((My.Computer.Screen.Bounds.Width - Me.Width) / 2)
        LoadForm.Show()
        Jindu1.Visible = False
        ActPil1.Visible = False
        ' Selects the first page and id and resets picture and LED state before the data file is
        ' read.
        led_pag.SelectedIndex = 0 : led_id.SelectedIndex = 0 : Call [Pic_Hild](False, 0) : Call [LED_CS_Ture](CStr(0))
        Dim Document_Path As String = My.Application.Info.DirectoryPath + "\WorkData\Data.RBLED"
        ' On_ini stays False while JM_ini_New fills the controls and becomes True only afterwards,
        ' marking the end of that initialisation.
        Call [JM_ini_New](Document_Path)
        On_ini = True
        ' Both ports use 115200 baud, 8N1. ReceivedBytesThreshold keeps its default of 1, so DataReceived fires for every byte.
        SerialPort1.BaudRate = 115200
        SerialPort1.DataBits = 8 : SerialPort1.Parity = System.IO.Ports.Parity.None : SerialPort1.StopBits = System.IO.Ports.StopBits.One
        ComSP1.BaudRate = 115200
        ComSP1.ReadBufferSize = 26
        ComSP1.DataBits = 8 : ComSP1.Parity = System.IO.Ports.Parity.None : ComSP1.StopBits = System.IO.Ports.StopBits.One
        YL_Ture = GetINI("System", "YL_Ture", "", SySpath)
        STYL1.Checked = False
        ' A YL_Ture of 0 checks STYL1. Otherwise YL_FD values 0, 1 and 2 check STYL2, STYL3 and
        ' STYL4 respectively; any other YL_FD leaves STYL2 to STYL4 as they were.
        If YL_Ture = 0 Then
            STYL1.Checked = True : STYL2.Checked = False : STYL3.Checked = False : STYL4.Checked = False
        Else
            YL_FD = GetINI("System", "YL_FD", "", SySpath)
            If YL_FD = 0 Then
                STYL2.Checked = True : STYL3.Checked = False : STYL4.Checked = False
            Else
                If YL_FD = 1 Then
                    STYL2.Checked = False : STYL3.Checked = True : STYL4.Checked = False
                Else
                    If YL_FD = 2 Then
                        STYL2.Checked = False : STYL3.Checked = False : STYL4.Checked = True
                    End If
                End If
            End If
        End If

        ' LoadForm stays open from before the data load until the settings text is applied.
        SysText_ini()
        LoadForm.Close()
        Call HID_ini()
        Exit Sub
SysError: If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = DialogResult.OK Then
            End
        End If

    End Sub


    ''' <summary>
    ''' Shared by the five TR buttons. The slot number comes from the button name, e.g. "TR3" gives
    ''' LED_No 3, which is passed to RTF_Load before RTF_FX1 is checked.
    ''' </summary>
    Private Sub TR1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TR1.MouseUp, TR2.MouseUp, TR3.MouseUp, TR4.MouseUp, TR5.MouseUp
        ' The menu is anchored right of the toolbar, half a button down. Each later button adds
        ' one more button height plus a growing gap; TR3 adds 2 * Height + 71 pixels.
        Dim Fmp As New Point(Tool1.Location.X + TR1.Width + 2, Tool1.Location.Y + TR1.Height / 2)
        ' When a slot was already selected, FX_Datini runs with a fixed string before LED and
        ' background state are reset.
        If LED_No <> 0 Then
            FX_Datini("00000000000000000030300101000000000")
        End If
        LED_CS_Ture(CStr(0)) : Pic_BK_Ture(CStr(0))
        ' The position is computed for every mouse button, but the menu is shown and slot data
        ' loaded only on a left click.
        Select Case CType(sender, ToolStripButton).Name
            Case TR1.Name : Fmp.Y = Fmp.Y + 7
            Case TR2.Name : Fmp.Y = Fmp.Y + TR2.Height + 28 + 10
            Case TR3.Name : Fmp.Y = Fmp.Y + TR2.Height * 2 + 56 + 15
            Case TR4.Name : Fmp.Y = Fmp.Y + TR2.Height * 3 + 84 + 18
            Case TR5.Name : Fmp.Y = Fmp.Y + TR2.Height * 4 + 112 + 23
        End Select
        If e.Button = MouseButtons.Left Then
            CEM1.Show(Panel4, Fmp)
            LED_No = Val(Replace(CType(sender, ToolStripButton).Name, "TR", ""))
            RTF_Load(LED_No)
            ' An empty RTF_FX1 leaves only ToolNew1 enabled. Otherwise ToolNew1 is disabled and
            ' Del1 enabled, and SetTool1 is disabled when the first character is 1.
            If RTF_FX1.Text = "" Then
                ToolNew1.Enabled = True : SetTool1.Enabled = False : Del1.Enabled = False
            Else
                ToolNew1.Enabled = False : SetTool1.Enabled = True
                If CDbl(Mid(RTF_FX1.Text, 1, 1)) = 1 Then
                    SetTool1.Enabled = False
                End If
                Del1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same placement rule on Tool2, but only shows CTA1 and loads no slot data.
    ''' </summary>
    Private Sub TA1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TA1.MouseUp, TA2.MouseUp, TA3.MouseUp, TA4.MouseUp, TA5.MouseUp
        Dim Fmp As New Point(Tool2.Location.X + TA1.Width + 2, Tool2.Location.Y + TA1.Height / 2)
        Select Case CType(sender, ToolStripButton).Name
            Case TA1.Name : Fmp.Y = Fmp.Y + 7
            Case TA2.Name : Fmp.Y = Fmp.Y + TA2.Height + 28 + 10
            Case TA3.Name : Fmp.Y = Fmp.Y + TA2.Height * 2 + 56 + 15
            Case TA4.Name : Fmp.Y = Fmp.Y + TA2.Height * 3 + 84 + 18
            Case TA5.Name : Fmp.Y = Fmp.Y + TA2.Height * 4 + 112 + 23
        End Select
        If e.Button = MouseButtons.Left Then
            CTA1.Show(Panel2, Fmp)
        End If
    End Sub

    ''' <summary>
    ''' An i of 1 to 5 selects one slot, and 0 selects all five. T enables or disables that slot's
    ''' TS and TA buttons together; any other i changes nothing.
    ''' </summary>
    Function Speed_ACTN_True(ByVal i As Integer, ByVal T As Boolean) As Integer
        If i = 1 Or i = 0 Then
            TS1.Enabled = T : TA1.Enabled = T
        End If
        If i = 2 Or i = 0 Then
            TS2.Enabled = T : TA2.Enabled = T
        End If
        If i = 3 Or i = 0 Then
            TS3.Enabled = T : TA3.Enabled = T
        End If
        If i = 4 Or i = 0 Then
            TS4.Enabled = T : TA4.Enabled = T
        End If
        If i = 5 Or i = 0 Then
            TS5.Enabled = T : TA5.Enabled = T
        End If
    End Function

    ''' <summary>
    ''' On a left click, reads the two characters at position 18 of the FX text chosen by FX_Now and
    ''' shows them in S7Other, raising values below 7 to 7. For example, "05" shows 7 and "12" shows
    ''' 12. An FX_Now outside 1 to 3 leaves S7 empty, so 7 is shown.
    ''' </summary>
    Private Sub TS1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TS1.MouseUp, TS2.MouseUp, TS3.MouseUp, TS4.MouseUp, TS5.MouseUp
        Dim Fmp As New Point(Tool3.Location.X + TS1.Width + 2, Tool3.Location.Y + TS1.Height / 2)
        Select Case CType(sender, ToolStripButton).Name
            Case TS1.Name : Fmp.Y = Fmp.Y + 7
            Case TS2.Name : Fmp.Y = Fmp.Y + TS2.Height + 28 + 10
            Case TS3.Name : Fmp.Y = Fmp.Y + TS2.Height * 2 + 56 + 15
            Case TS4.Name : Fmp.Y = Fmp.Y + TS2.Height * 3 + 84 + 18
            Case TS5.Name : Fmp.Y = Fmp.Y + TS2.Height * 4 + 112 + 23
        End Select
        Dim S7 As String = ""
        If e.Button = MouseButtons.Left Then
            CTS1.Show(Panel2, Fmp)
            If FX_Now = 1 Then
                S7 = Mid(RTF_FX1.Text, 18, 2)
            Else
                If FX_Now = 2 Then
                    S7 = Mid(RTF_FX2.Text, 18, 2)
                Else
                    If FX_Now = 3 Then
                        S7 = Mid(RTF_FX3.Text, 18, 2)
                    End If
                End If
            End If
            ' S7Other is written while TS_ini is False and TS_ini is set back to True straight
            ' after.
            TS_ini = False
            If Val(S7) < 7 Then
                S7Other.Text = "7"
            Else
                S7Other.Text = CStr(Val(S7))
            End If
            TS_ini = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern for the TT buttons. The two characters at position 20 go to
    ''' OtherT1, with a floor of 6.
    ''' </summary>
    Private Sub TT1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TT1.MouseUp, TT2.MouseUp, TT3.MouseUp, TT4.MouseUp, TT5.MouseUp
        Dim Fmp As New Point(Tool4.Location.X + TT1.Width + 2, Tool4.Location.Y + TT1.Height / 2)
        Select Case CType(sender, ToolStripButton).Name
            Case TT1.Name : Fmp.Y = Fmp.Y + 7
            Case TT2.Name : Fmp.Y = Fmp.Y + TT2.Height + 28 + 10
            Case TT3.Name : Fmp.Y = Fmp.Y + TT2.Height * 2 + 56 + 15
            Case TT4.Name : Fmp.Y = Fmp.Y + TT2.Height * 3 + 84 + 18
            Case TT5.Name : Fmp.Y = Fmp.Y + TT2.Height * 4 + 112 + 23
        End Select
        Dim S6 As String = ""
        If e.Button = MouseButtons.Left Then
            CTT1.Show(Panel2, Fmp)
            If FX_Now = 1 Then
                S6 = Mid(RTF_FX1.Text, 20, 2)
            Else
                If FX_Now = 2 Then
                    S6 = Mid(RTF_FX2.Text, 20, 2)
                Else
                    If FX_Now = 3 Then
                        S6 = Mid(RTF_FX3.Text, 20, 2)
                    End If
                End If
            End If
            TS_ini = False
            If Val(S6) < 6 Then
                OtherT1.Text = "6"
            Else
                OtherT1.Text = CStr(Val(S6))
            End If
            TS_ini = True
        End If
    End Sub

    Private Sub AT0_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AT0.MouseMove, AT1.MouseMove,
                     AT2.MouseMove, AT3.MouseMove, AT4.MouseMove, AT5.MouseMove, AT6.MouseMove, AT7.MouseMove, AT8.MouseMove,
                     AT9.MouseMove, AT10.MouseMove, AT11.MouseMove, AT12.MouseMove, AT13.MouseMove, AT14.MouseMove,
                     AT15.MouseMove, AT16.MouseMove, AT17.MouseMove, AT18.MouseMove, AT19.MouseMove, AT30.MouseMove, YDTool.MouseMove,
                     ZKTool.MouseMove, QTTool.MouseMove, FGTool.MouseMove
        ' Hover preview: AT0 to AT18 show resources of the same number, AT19 shows _20 and AT30
        ' shows _31. YDTool, ZKTool, QTTool and FGTool fall to Case Else and show _0.
        ActPil1.Visible = True
        Select Case CType(sender, ToolStripMenuItem).Name
            Case AT0.Name : ActPil1.Image = My.Resources._0
            Case AT1.Name : ActPil1.Image = My.Resources._1
            Case AT2.Name : ActPil1.Image = My.Resources._2
            Case AT3.Name : ActPil1.Image = My.Resources._3
            Case AT4.Name : ActPil1.Image = My.Resources._4
            Case AT5.Name : ActPil1.Image = My.Resources._5
            Case AT6.Name : ActPil1.Image = My.Resources._6
            Case AT7.Name : ActPil1.Image = My.Resources._7
            Case AT8.Name : ActPil1.Image = My.Resources._8
            Case AT9.Name : ActPil1.Image = My.Resources._9
            Case AT10.Name : ActPil1.Image = My.Resources._10
            Case AT11.Name : ActPil1.Image = My.Resources._11
            Case AT12.Name : ActPil1.Image = My.Resources._12
            Case AT13.Name : ActPil1.Image = My.Resources._13
            Case AT14.Name : ActPil1.Image = My.Resources._14
            Case AT15.Name : ActPil1.Image = My.Resources._15
            Case AT16.Name : ActPil1.Image = My.Resources._16
            Case AT17.Name : ActPil1.Image = My.Resources._17
            Case AT18.Name : ActPil1.Image = My.Resources._18
            Case AT19.Name : ActPil1.Image = My.Resources._20
            Case AT30.Name : ActPil1.Image = My.Resources._31
            Case Else : ActPil1.Image = My.Resources._0
        End Select
    End Sub

    Private Sub SetTool1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTool1.Click
        ' Opens FXForm modeless with this form as owner, then disables the main form; nothing here
        ' enables it again.
        Support.ShowForm(FXForm, FormShowConstants.Modeless, Me)
        Me.Enabled = False
    End Sub

    Private Sub ToolNew1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolNew1.Click
        ' ToolNew1 opens the same FXForm in the same way as SetTool1.
        Support.ShowForm(FXForm, FormShowConstants.Modeless, Me)
        Me.Enabled = False
    End Sub

    '----------------------------------文件
    Private Sub Exit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exte1.Click, Exit2.Click
        ' Exte1 and Exit2 share this handler and both close the form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes an open FXYL1 first, then opens the editor for the first tag found in the current FX
    ''' text, checked in the order [TWR0], [TIM0], [PIC0], [GIF0]. It returns True and disables the
    ''' main form only when one of them opened.
    ''' </summary>
    Function Pic_Dou() As Boolean
        Pic_Dou = False
        If FXYL1.Visible = True Then
            FXYL1.Close()
        End If
        Dim TXThxt As String = ""
        If FX_Now = 1 Then
            TXThxt = RTF_FX1.Text
        Else
            If FX_Now = 2 Then
                TXThxt = RTF_FX2.Text
            Else
                If FX_Now = 3 Then
                    TXThxt = RTF_FX3.Text
                End If
            End If
        End If
        If RTF_Find(TXThxt, "[TWR0]") <> "" Then '双击动画
            RTFForm_Show()
            Pic_Dou = True
            Me.Enabled = False
        ElseIf RTF_Find(TXThxt, "[TIM0]") <> "" Then
            Support.ShowForm(TimeForm, FormShowConstants.Modeless, Me) : Pic_Dou = True : Me.Enabled = False
        ElseIf RTF_Find(TXThxt, "[PIC0]") <> "" Then
            Support.ShowForm(PicForm, FormShowConstants.Modeless, Me) : Pic_Dou = True : Me.Enabled = False
        ElseIf RTF_Find(TXThxt, "[GIF0]") <> "" Then
            Support.ShowForm(GifForm, FormShowConstants.Modeless, Me) : Pic_Dou = True : Me.Enabled = False
        End If
    End Function

    ''' <summary>
    ''' Returns True at the first of RTF_FX1, RTF_FX2 and RTF_FX3 whose [TIM0] value is non-empty,
    ''' and False when none has one.
    ''' </summary>
    Function LED_Time_Data_Ture() As Boolean
        Dim TXT_True = ""
        LED_Time_Data_Ture = False
        TXT_True = RTF_Find(RTF_FX1.Text, "[TIM0]")
        If TXT_True <> "" Then
            LED_Time_Data_Ture = True : Exit Function
        End If
        TXT_True = RTF_Find(RTF_FX2.Text, "[TIM0]")
        If TXT_True <> "" Then
            LED_Time_Data_Ture = True : Exit Function
        End If
        TXT_True = RTF_Find(RTF_FX3.Text, "[TIM0]")
        If TXT_True <> "" Then
            LED_Time_Data_Ture = True : Exit Function
        End If
    End Function

End Class
