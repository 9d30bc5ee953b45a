' Keeps each LED slot's effect settings in step with the form. Each slot's settings live as
' fixed-position digit fields and tagged sections in RTF_FX1 to RTF_FX3, which Win_ini reads after
' RTF_Load to rebuild previews through Pil_Main and to refresh the five TA, TS, TT and TZ toolbar
' buttons. Menu and toolbar handlers go the other way: they write a two-digit field into the box
' picked by FX_Now, or into every filled box, and then call RTF_SaveAll. LED_No is the shared
' current slot that the picture helpers and FX_Datini act on, and FX_Size holds parsed sizes that
' Win_ini uses right after filling it. The language handlers set LanguageFile before SysText_ini,
' so tooltips read later through GetINI come from the chosen file.
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the current slot's action, speed and stop buttons from a settings string. Mid is
    ''' 1-based, so characters 16-17, 18-19 and 20-21 are the same fields that FX_XD_Long writes
    ''' with 0-based starts 15, 17 and 19.
    ''' </summary>
    Function FX_Datini(ByVal str As String) As Short
        ' When character 15 is "1", the three fields are ignored: action image 0 and speed 3 are
        ' shown and Speed_ACTN_True gets False, while the stop button keeps its image.
        If Val(Mid(str, 15, 1)) = 1 Then
            TA_Picture(LED_No, 0)
            TS_Picture(LED_No, 3)
            Speed_ACTN_True(LED_No, False)
        Else
            TA_Picture(LED_No, Mid(str, 16, 2))
            TS_Picture(LED_No, Mid(str, 18, 2))
            TT_Picture(LED_No, Mid(str, 20, 2))
        End If
    End Function

    ''' <summary>
    ''' Writes Val(Str) into the box chosen by FX_Now, replacing Y characters from 0-based position
    ''' X. Values below 10 get a leading zero, so "5Acton" becomes "05", and 100 or more puts three
    ''' digits in place of the selection. With FX_Now outside 1 to 3 nothing is written.
    ''' </summary>
    Function FX_XD_Long(ByVal X As Short, ByVal Y As Short, ByVal Str As String) As Short
        Dim T As Integer
        T = Val(Str)
        If FX_Now = 1 Then
            RTF_FX1.SelectionStart = X
            RTF_FX1.SelectionLength = Y
            If T < 10 Then
                RTF_FX1.SelectedText = "0" & T
            Else
                RTF_FX1.SelectedText = T
            End If
        ElseIf FX_Now = 2 Then
            RTF_FX2.SelectionStart = X
            RTF_FX2.SelectionLength = Y
            If T < 10 Then
                RTF_FX2.SelectedText = "0" & T
            Else
                RTF_FX2.SelectedText = T
            End If
        ElseIf FX_Now = 3 Then
            RTF_FX3.SelectionStart = X
            RTF_FX3.SelectionLength = Y
            If T < 10 Then
                RTF_FX3.SelectedText = "0" & T
            Else
                RTF_FX3.SelectedText = T
            End If
        End If
    End Function

    ''' <summary>
    ''' Parses four numbers into FX_Size(X) to FX_Size(X+3) from characters 3-5, 6-7, 8-10 and
    ''' 11-12, and CType throws on a non-numeric or empty field. Example: "AB0100513045" gives 10,
    ''' 5, 130 and 45, which Win_ini turns into Ad = 130 - 10 = 120 and Ad_x = 45 - 5 = 40.
    ''' </summary>
    Function FX_Data_D(ByVal M As String, ByVal X As Short) As Short
        FX_Size(X) = CType(Mid(M, 3, 3), Short)
        FX_Size(X + 1) = CType(Mid(M, 6, 2), Short)
        FX_Size(X + 2) = CType(Mid(M, 8, 3), Short)
        FX_Size(X + 3) = CType(Mid(M, 11, 2), Short)
    End Function
    Function Send_Ture(ByVal LED_N As Integer, ByVal T As Boolean, ByVal I As Integer) As Integer
        ' 0 maps to image 1, and any other value, such as 1 or 5, maps to image 0.
        If I = 0 Then
            I = 1
        Else
            I = 0
        End If
        If (LED_N = 1) Or (LED_N = 0) Then
            TZ1.Enabled = T
            ' Disabling keeps whatever image the button already shows.
            If T = True Then
                TZ1.Image = SysI.Images(I)
            End If
        End If
        If (LED_N = 2) Or (LED_N = 0) Then
            TZ2.Enabled = T
            If T = True Then
                TZ2.Image = SysI.Images(I)
            End If
        End If
        If (LED_N = 3) Or (LED_N = 0) Then
            TZ3.Enabled = T
            If T = True Then
                TZ3.Image = SysI.Images(I)
            End If
        End If
        If (LED_N = 4) Or (LED_N = 0) Then
            TZ4.Enabled = T
            If T = True Then
                TZ4.Image = SysI.Images(I)
            End If
        End If
        If (LED_N = 5) Or (LED_N = 0) Then
            TZ5.Enabled = T
            If T = True Then
                TZ5.Image = SysI.Images(I)
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds previews for slot LEDNO, or for slots 1 to 5 when it is 200. A slot whose RTF_FX1
    ''' is empty, or whose picture or GIF file cannot be found, reaches TRYEXT and is reset to
    ''' defaults. Any other slot has its sizes parsed, its send button enabled and each of its three
    ''' boxes scanned for tags.
    ''' </summary>
    Function Win_ini(ByVal LEDNO As Short) As Short
        Dim B_Start As Integer
        Dim B_End As Integer
        Dim B As Short
        Dim str As String
        Dim TIM_P(10) As Short
        Dim PIC_D(6) As Short
        Dim TWD_data As String
        Dim F_over As Integer
        Dim FX_No As Integer
        Dim BTN15 As System.Drawing.Font
        Dim T As String
        TWD_data = ""
        F_over = 0
        FX_No = 0
        If LEDNO <> 200 Then
            B_Start = LEDNO
            B_End = LEDNO
        Else
            B_Start = 1
            B_End = 5
        End If
        For B = B_Start To B_End
            Pic_Hild(False, B)
            RTF_Load(B)
            If RTF_FX1.Text <> "" Then
                FXForm.NEW_Data_BMP(B, 9)
                ' Set here because the Pil_Main calls below pass LED_No and FX_Datini at TRYEXT
                ' reads it.
                LED_No = B
                TWD_data = (RTF_FX1.Text)
                FX_Data_D(TWD_data, 0)
                LED_FX_No = 1
                ' A first character of "1" leaves FX_Size(4) to FX_Size(11) as they were, so Ad
                ' and Ad_x for the second and third boxes come from earlier values.
                If Mid(TWD_data, 1, 1) <> 1 Then
                    If RTF_FX2.Text <> "" Then FX_Data_D(RTF_FX2.Text, 4)
                    If RTF_FX3.Text <> "" Then FX_Data_D(RTF_FX3.Text, 8)
                End If
                FXForm.FX_Size_Data(Mid(TWD_data, 2, 1))
                str = ""
                BTN15 = New Font("Arial", 9)
                ' Characters 23-24 hold the stop flag that TZ1_Click toggles.
                Send_Ture(B, True, Val(Mid(TWD_data, 23, 2)))
                Dim RTFT As RichTextBox
                Dim Ad As Short = 0
                Dim Ad_x As Short = 0
                RTFT = RTF_FX1
                Dim ik As Short
                For ik = 0 To 2
                    If ik = 0 Then
                        RTFT = RTF_FX1
                    ElseIf ik = 1 Then
                        RTFT = RTF_FX2
                    ElseIf ik = 2 Then
                        RTFT = RTF_FX3
                    End If
                    LED_FX_No = ik + 1
                    FX_No = Val(Mid(RTFT.Text, 13, 1))
                    If RTF_FX1.Text <> "" Then
                        F_over = Val(Mid(RTFT.Text, 22, 1))
                        '"切换方式*特效方式*起始X*范围X*目的X*起始Y*范围Y*目的Y*特效*循环"
                        str = RTF_Find(RTFT.Text, "[TWR0]")
                        ' Each box owns four FX_Size entries starting at ik * 4: for ik = 1, Ad =
                        ' FX_Size(6) - FX_Size(4) and Ad_x = FX_Size(7) - FX_Size(5).
                        Ad = FX_Size((2 + ik * 4)) - FX_Size(ik * 4)
                        Ad_x = FX_Size((3 + ik * 4)) - FX_Size((1 + ik * 4))
                        str = RTF_Find(RTFT.Text, "[TWR0]")
                        If str <> "" Then
                            PIC_D(0) = Val(Mid(RTFT.Text, 42, 1))
                            PIC_D(1) = Val(Mid(RTFT.Text, 47, 1))
                            PIC_D(2) = Ad
                            PIC_D(3) = Ad_x
                            ' Both two-digit fields are offset by 16, so "20" becomes 4 and "10"
                            ' becomes -6.
                            PIC_D(4) = Val(Mid(RTFT.Text, 43, 2)) - 16 '遮罩数据
                            PIC_D(5) = Val(Mid(RTFT.Text, 45, 2)) - 16
                            Dim A2 As Short
                            A2 = 0
                            ' Character 51 is converted implicitly to Short, so a non-digit there
                            ' throws.
                            A2 = Mid(RTFT.Text, 51, 1)
                            Pil_Main(LED_No, ik + 1, RTF_YL_NEW(RTF_Find(RTFT.Text, "[TWR]"), PIC_D(0), PIC_D(1), PIC_D(2), PIC_D(3), PIC_D(4), PIC_D(5), A2))
                        End If
                        str = RTF_Find(RTFT.Text, "[TIM0]")
                        If str <> "" Then
                            TIM_P(2) = Val(Mid(RTFT.Text, 52, 2))
                            ' A mode of 2 in characters 52-53 takes the first value from
                            ' characters 44-45, the same field used for the color; any other mode
                            ' takes it from characters 42-43.
                            If TIM_P(2) = 2 Then
                                TIM_P(0) = Val(Mid(RTFT.Text, 44, 2))
                            Else
                                TIM_P(0) = Val(Mid(RTFT.Text, 42, 2))
                            End If
                            TIM_P(1) = Val(Mid(RTFT.Text, 44, 2))
                            TIM_P(3) = Val(Mid(RTFT.Text, 54, 2)) '停留时间
                            TIM_P(4) = 1
                            Pil_Main(LED_No, ik + 1, Time_YL(Ad, Ad_x, TIM_P(0), Color_Data_TXT_TWD(TIM_P(1))))
                        End If

                        str = RTF_Find(RTFT.Text, "[PIC0]")
                        If str <> "" Then    '[PIC]
                            ' Characters 43-44 give the number of candidate paths. "03" makes PN =
                            ' 2 and tries [PICX0], [PICX1] and [PICX2], while "00" makes PN = -1,
                            ' so the loop does not run and T stays empty.
                            Dim PN As Integer = Val(Mid(RTFT.Text, 43, 2)) - 1
                            T = ""
                            Dim PN1 As Short
                            For PN1 = 0 To PN
                                T = RTF_Find(RTFT.Text, "[PICX" & PN1 & "]")
                                If Dir(T, vbNormal) <> "" Then
                                    ' Moving the counter past PN ends the loop at Next, so T keeps
                                    ' the first candidate that exists on disk.
                                    PN1 = PN + 1
                                End If
                            Next
                            ' If no candidate exists, T holds the last path tried and the Dir test
                            ' fails.
                            If T <> "" And Dir(T, vbNormal) <> "" Then
                                Pil_Main(LED_No, ik + 1, Image.FromFile(T))
                            Else
                                ' The jump leaves the ik loop, so later boxes are not processed,
                                ' while previews already sent for earlier boxes stay in place.
                                GoTo TRYEXT
                            End If
                        End If
                        str = RTF_Find(RTFT.Text, "[GIF0]")
                        If str <> "" Then    '[GIF]
                            str = RTF_Find(RTFT.Text, "[GIF]")
                            If str <> "" And Dir(str, vbNormal) <> "" Then
                                Pil_Main(LED_No, ik + 1, Image.FromFile(str))
                            Else
                                GoTo TRYEXT
                            End If
                        End If
                    End If
                Next
                ' Skips TRYEXT for a slot that loaded fully.
                Continue For
            End If
' Reset path: the send button is disabled and NEW_Data_BMP is called with 2 instead of the 9 used
' for a loaded slot.
TRYEXT:
            Send_Ture(B, False, 1)
            LED_CS_Ture(0)
            Pic_BK_Ture("")
            FXForm.NEW_Data_BMP(B, 2)
            ' Under FX_Datini's layout this string has character 15 "0", action "00", speed "03"
            ' and stop "03".
            TWD_data = "00000000000000000030300101100000000"
            FX_Datini(TWD_data)
        Next
    End Function


    ''' <summary>
    ''' Shows an action image and tooltip on one TA button. The slot wraps with Mod 5, so 6 goes to
    ''' TA1 and 0 or 10 go to TA5, while a negative number matches no case. Val reads only leading
    ''' digits, so "12Acton" gives 12.
    ''' </summary>
    Public Function TA_Picture(ByVal LED_No As Short, ByVal str As String) As Short '切换方式
        Dim s_ As String = ""
        Dim A_test As Short
        Dim Atno As Short
        Dim TaNo As Short
        TaNo = Val(str)
        ' The tooltip key is one above the action number: action 0 reads Acton1 from the Botext
        ' section of LanguageFile.
        s_ = GetINI("Botext", "Acton" & TaNo + 1, "", LanguageFile)

        Atno = TaNo

        A_test = LED_No Mod 5
        If A_test = 0 Then
            A_test = 5
        End If
        ' Action 30 keeps its own tooltip key, Acton31, but shows image 25.
        If Atno = 30 Then
            Atno = 25
        End If

        Select Case A_test
            Case 1
                TA1.Image = SysA.Images(Atno)
                TA1.ToolTipText = s_
            Case 2

                TA2.Image = SysA.Images(Atno)
                TA2.ToolTipText = s_
            Case 3

                TA3.Image = SysA.Images(Atno)
                TA3.ToolTipText = s_
            Case 4

                TA4.Image = SysA.Images(Atno)
                TA4.ToolTipText = s_
            Case 5

                TA5.Image = SysA.Images(Atno)
                TA5.ToolTipText = s_
        End Select
    End Function
    ''' <summary>
    ''' Speeds 1 to 7 use image Val - 1 and the key SeepNTEXT, with N equal to the speed, so "03"
    ''' shows image 2 with Seep3TEXT. From 8 upward the image is capped at 6 and the tooltip is the
    ''' raw string followed by the Seep0TEXT text.
    ''' </summary>
    Public Function TS_Picture(ByVal LED_No As Short, ByVal str As String) As Short
        Dim s_ As String = ""
        Dim A_test As Short
        Dim TsNo As Short
        TsNo = Val(str) - 1
        s_ = "Seep" & TsNo + 1 & "TEXT"
        If TsNo > 6 Then
            s_ = str & GetINI("Botext", "Seep0TEXT", "", LanguageFile)
            TsNo = 6
        Else

            s_ = GetINI("Botext", s_, "", LanguageFile)
        End If

        A_test = LED_No Mod 5
        If (A_test = 0) Then A_test = 5
        Select Case A_test
            Case 1
                TS1.Image = SysS.Images(TsNo)
                TS1.ToolTipText = s_
            Case 2

                TS2.Image = SysS.Images(TsNo)
                TS2.ToolTipText = s_
            Case 3

                TS3.Image = SysS.Images(TsNo)
                TS3.ToolTipText = s_
            Case 4

                TS4.Image = SysS.Images(TsNo)
                TS4.ToolTipText = s_
            Case 5

                TS5.Image = SysS.Images(TsNo)
                TS5.ToolTipText = s_
        End Select
    End Function
    ''' <summary>
    ''' Stop values 0 to 5 show image Val with the key StopTimeNTEXT, so "2s" shows image 2 with
    ''' StopTime2TEXT. Values of 6 and above show image 6 and a tooltip made of the raw string
    ''' followed by the StopTime0TEXT0 text. The add and subtract around the key leave TTNo equal to
    ''' Val(str).
    ''' </summary>
    Public Function TT_Picture(ByVal LED_No As Short, ByVal str As String) As Short
        Dim s_ As String = ""
        Dim A_test As Short
        Dim TTNo As Short
        TTNo = Val(str) + 1
        s_ = "StopTime" & TTNo - 1 & "TEXT"
        TTNo = TTNo - 1
        If TTNo > 5 Then

            s_ = str & GetINI("Botext", "StopTime0TEXT0", "", LanguageFile)
            TTNo = 6
        Else

            s_ = GetINI("Botext", s_, "", LanguageFile)
        End If

        A_test = LED_No Mod 5
        If (A_test = 0) Then A_test = 5
        Select Case A_test
            Case 1
                TT1.Image = SysT.Images(TTNo)
                TT1.ToolTipText = s_
            Case 2

                TT2.Image = SysT.Images(TTNo)
                TT2.ToolTipText = s_
            Case 3

                TT3.Image = SysT.Images(TTNo)
                TT3.ToolTipText = s_
            Case 4

                TT4.Image = SysT.Images(TTNo)
                TT4.ToolTipText = s_
            Case 5

                TT5.Image = SysT.Images(TTNo)
                TT5.ToolTipText = s_
        End Select
    End Function
    ''' <summary>
    ''' Maps a stored stop flag of 0 to image 1 and key Send1, and any other value to image 0 and
    ''' key Send0. This matches the inversion in Send_Ture, so both show the same picture for the
    ''' same field.
    ''' </summary>
    Public Function TZ_Picture(ByVal LED_No As Short, ByVal str As String) As Short
        Dim s_ As String = ""
        Dim A_test As Short
        Dim TTNo As Short
        If Val(str) = 0 Then
            TTNo = 1
        Else
            TTNo = 0
        End If
        s_ = "Send" & TTNo
        s_ = GetINI("Botext", s_, "", LanguageFile)

        A_test = LED_No Mod 5
        If (A_test = 0) Then A_test = 5

        Select Case A_test
            Case 1
                TZ1.Image = SysI.Images(TTNo)
                TZ1.ToolTipText = s_
            Case 2

                TZ2.Image = SysI.Images(TTNo)
                TZ2.ToolTipText = s_
            Case 3

                TZ3.Image = SysI.Images(TTNo)
                TZ3.ToolTipText = s_
            Case 4

                TZ4.Image = SysI.Images(TTNo)
                TZ4.ToolTipText = s_
            Case 5

                TZ5.Image = SysI.Images(TTNo)
                TZ5.ToolTipText = s_
        End Select
    End Function

    ''' <summary>
    ''' Enables or disables a TT stop button from the slot's [ID] record in RTF1. LED_NO is the
    ''' page-adjusted number, so the lookup tells pages apart while the button choice does not.
    ''' </summary>
    Function Stoptimer(ByVal LED_NO As Short) As Short '停留时间控制
        Dim Flag As Integer
        Dim FX_ROL As Integer
        Dim Flag1 As Integer
        Dim Flag_Stop As Boolean
        Flag_Stop = True
        Dim TEST_NO As Short
        TEST_NO = 0
        ' Numbers past 5 (the caller adds the page offset) wrap onto the same five buttons, as in
        ' TA_Picture. With no [ID] tag the button is enabled.
        TEST_NO = LED_NO Mod 5
        If TEST_NO = 0 Then TEST_NO = 5
        ' InStr is 1-based and points at the "[", so the one-digit field at Flag + 7 and the
        ' two-digit field at Flag + 8 are counted from the start of the tag.
        Flag = InStr(RTF1.Text, "[ID" & Str_3(LED_NO) & "]")
        If Flag <> 0 Then
            FX_ROL = Val(Mid(RTF1.Text, Flag + 8, 2))
            Flag1 = Val(Mid(RTF1.Text, Flag + 7, 1))
            ' And binds tighter than Or, so a value of 2 always disables the button, while 3
            ' disables it only when the one-digit field is below 3; for example, 3 with 5 leaves
            ' it enabled.
            If FX_ROL = 2 Or FX_ROL = 3 And Flag1 < 3 Then
                Flag_Stop = False
            Else
                Flag_Stop = True
            End If
        End If
        Select Case TEST_NO
            Case 1
                TT1.Enabled = Flag_Stop
            Case 2
                TT2.Enabled = Flag_Stop
            Case 3
                TT3.Enabled = Flag_Stop
            Case 4
                TT4.Enabled = Flag_Stop
            Case 5
                TT5.Enabled = Flag_Stop
        End Select
    End Function
    ''' <summary>
    ''' Shared by all action menu items. The number in the item name is shown on the TA button and
    ''' written to characters 16-17 of the active effect box. Then the stop button is checked again
    ''' and everything is saved.
    ''' </summary>
    Private Sub AT0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AT0.Click, AT1.Click, AT4.Click, AT5.Click _
    , AT6.Click, AT7.Click, AT10.Click, AT11.Click, AT12.Click, AT13.Click, AT16.Click, AT17.Click, AT14.Click _
    , AT15.Click, AT8.Click, AT9.Click, AT18.Click, AT2.Click, AT3.Click, AT19.Click, AT30.Click
        Dim S_AT As String = ""
        Dim S As String = CType(sender, ToolStripMenuItem).Name
        ' AT12 becomes "12Acton", and Val in TA_Picture and FX_XD_Long reads only the leading 12.
        S_AT = Replace(S, "AT", "") & "Acton"
        TA_Picture(LED_No, S_AT)
        FX_XD_Long(15, 2, S_AT)
        ' Slot 2 on page 1 is looked up as 7 and still maps to TT2.
        Stoptimer(LED_No + LED_Page * 5)
        ActPil1.Visible = False
        RTF_SaveAll()
    End Sub
    Private Sub S1Tool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles S1Tool.Click, S2Tool.Click _
    , S3Tool.Click, S4Tool.Click, S5Tool.Click, S6Tool.Click
        Dim S As String = CType(sender, ToolStripMenuItem).Name
        Dim A As Short
        ' S3Tool loses its "S", and Val("3Tool") gives 3, which is written as "03" into characters
        ' 18-19.
        A = Val(Replace(S, "S", ""))
        TS_Picture(LED_No, A)
        Call FX_XD_Long(17, 2, "0" & A)
        RTF_SaveAll()
        CTS1.Hide()
    End Sub

    Private Sub ST1Tool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ST1Tool.Click, ST2Tool.Click, _
    ST3Tool.Click, ST4Tool.Click, ST5Tool.Click, ST6Tool.Click
        Dim S As String = CType(sender, ToolStripMenuItem).Name
        Dim A As Short
        ' ST4Tool gives 4, stored as stop value 3, so TT_Picture receives "3s".
        A = Val(Replace(S, "ST", ""))
        TT_Picture(LED_No, A - 1 & "s")
        ' & binds looser than subtraction, so this passes "0" & 3, that is "03".
        Call FX_XD_Long(19, 2, "0" & A - 1)
        RTF_SaveAll()
        CTT1.Hide()
    End Sub


    ''' <summary>
    ''' Toggles the stop flag of the clicked slot. The previous slot's buttons are reset first,
    ''' because LED_No still names that slot. LED_No then switches to the number in the button name,
    ''' which is not page-adjusted.
    ''' </summary>
    Private Sub TZ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TZ1.Click _
    , TZ2.Click, TZ3.Click, TZ4.Click, TZ5.Click
        Dim T_Stop As Short
        If LED_No <> 0 Then
            FX_Datini("00000000000000000030300101000000000")
        End If
        LED_CS_Ture(0)
        Pic_BK_Ture(0)

        Dim S As String = CType(sender, ToolStripButton).Name
        LED_No = Val(Replace(S, "TZ", ""))
        RTF_Load(LED_No)
        ' The first non-empty box decides the new flag: a stored 0 becomes 1 and anything else
        ' becomes 0. With all boxes empty, T_Stop stays 0.
        If RTF_FX1.Text <> "" Then
            If Val(Mid(RTF_FX1.Text, 23, 2)) = 0 Then
                T_Stop = 1
            Else
                T_Stop = 0
            End If
        ElseIf RTF_FX2.Text <> "" Then
            If Val(Mid(RTF_FX2.Text, 23, 2)) = 0 Then
                T_Stop = 1
            Else
                T_Stop = 0
            End If
        ElseIf RTF_FX3.Text <> "" Then
            If Val(Mid(RTF_FX3.Text, 23, 2)) = 0 Then
                T_Stop = 1
            Else
                T_Stop = 0
            End If
        End If
        ' The same characters, 23-24 in 1-based terms, are overwritten in every non-empty box, so
        ' boxes that held different flags end up equal. For example, "00" in RTF_FX1 becomes "01"
        ' everywhere, and TZ_Picture then shows image 0.
        If RTF_FX1.Text <> "" Then
            RTF_FX1.SelectionStart = 22
            RTF_FX1.SelectionLength = 2
            RTF_FX1.SelectedText = "0" & T_Stop
        End If

        If RTF_FX2.Text <> "" Then
            RTF_FX2.SelectionStart = 22
            RTF_FX2.SelectionLength = 2
            RTF_FX2.SelectedText = "0" & T_Stop
        End If
        If RTF_FX3.Text <> "" Then
            RTF_FX3.SelectionStart = 22
            RTF_FX3.SelectionLength = 2
            RTF_FX3.SelectedText = "0" & T_Stop
        End If

        TZ_Picture(LED_No, T_Stop)
        RTF_SaveAll()
    End Sub

    ''' <summary>
    ''' Formats the locale ID from GetSystemDefaultLCID as uppercase hex with no leading zeros, so
    ''' 0x804 reads "804", and maps it to a language-file base name. Any locale not listed, such as
    ''' "809", falls back to English.
    ''' </summary>
    Public Function GetOsType() As String
        Dim Sysyan As String
        Dim CountryCode As String
        CountryCode = Hex(GetSystemDefaultLCID())
        Select Case CountryCode
            Case "804"
                Sysyan = "Simplified Chinese"
            Case "404", "C04"
                Sysyan = "Traditional Chinese"
            Case "409"
                Sysyan = "English"
            Case "412"
                Sysyan = "Korean"
            Case Else
                Sysyan = "English"
        End Select
        GetOsType = Sysyan
    End Function

    ''' <summary>
    ''' Automatic language: picks the file for the system locale, then English.ini, and ends the
    ''' process if neither exists. Clicking an item that is already checked does nothing.
    ''' </summary>
    Private Sub LTOOLS0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS0.Click
        Dim Sysyan As String = GetOsType()
        If LTOOLS0.Checked = False Then
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & Sysyan & ".ini"
            If Dir(LanguageFile, vbNormal) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "English.ini"
                If Dir(LanguageFile, vbNormal) = "" Then
                    ' The dialog has only an OK button, so End runs once it is dismissed.
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            ' The stored preference is "auto", not the file actually chosen.
            WriteINI("System", "Language", "auto", SySpath)
            Lang_Ture(0)
        End If
    End Sub


    ''' <summary>
    ''' English.ini is the fallback target of the other items, so it is assigned here without
    ''' checking that it exists.
    ''' </summary>
    Private Sub LTOOLS1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS1.Click
        If LTOOLS1.Checked = False Then
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "English.ini"
            SysText_ini()
            WriteINI("System", "Language", "English", SySpath)
            Lang_Ture(1)
        End If
    End Sub

    Private Sub LTOOLS2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS2.Click
        If LTOOLS2.Checked = False Then
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "Simplified Chinese.ini"
            If Dir(LanguageFile, vbNormal) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "English.ini"
                If Dir(LanguageFile, vbNormal) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            ' Even when the file fell back to English.ini, the stored preference stays "Simplified
            ' Chinese".
            WriteINI("System", "Language", "Simplified Chinese", SySpath)
            Lang_Ture(2)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same fallback as the Simplified Chinese item, and Lang_Ture gets 3, the number in
    ''' the item's name.
    ''' </summary>
    Private Sub LTOOLS3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTOOLS3.Click
        If LTOOLS3.Checked = False Then

            LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "Traditional Chinese.ini"
            If Dir(LanguageFile, vbNormal) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & "English.ini"
                If Dir(LanguageFile, vbNormal) = "" Then
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        End
                    End If
                End If
            End If
            SysText_ini()
            WriteINI("System", "Language", "Traditional Chinese", SySpath)
            Lang_Ture(3)
        End If
    End Sub


End Class
