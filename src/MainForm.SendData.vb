' Handles several form actions: switching the UI to Korean, clearing stored data for a slot or for
' the current effect, numbering the five visible rows, probing a USB HID display for its size and
' firmware version, and building the hex-digit records sent to the display. FS_Data and FS_Data_TW
' turn a fixed-position decimal settings string into hex fields. FS_Data also walks the rich text
' in PilText one character at a time, encoding each glyph with font and colour codes.
' FindLEDTool_Click needs ReadAndWriteToDevice and Delay_USB_HID to fill HID_HM_Str before it
' parses the reply, and the handlers share form fields such as LanguageFile, LED_No, LED_X and
' LED_Y.
Imports System.Drawing.Text

Imports Microsoft.Win32


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Korean menu, delete, find and send data"

    ''' <summary>
    ''' Acts only when the Korean item is not already checked. It falls back to English.ini if
    ''' Korean.ini is missing, and quits if neither exists. It then reloads the UI text, saves the
    ''' choice and calls Lang_Ture with 4.
    ''' </summary>
    Private Sub LTOOLS4_Click(sender As Object, e As EventArgs) Handles LTOOLS4.Click
        If LTOOLS4.Checked = False Then
            LanguageFile = My.Application.Info.DirectoryPath & "\Language\Korean.ini"
            ' Dir returns an empty string when the file does not exist.
            If Dir(LanguageFile) = "" Then
                LanguageFile = My.Application.Info.DirectoryPath & "\Language\English.ini"
                If Dir(LanguageFile) = "" Then
                    ' OK is the only button, so the test always passes and End terminates the
                    ' application at once.
                    If MessageBox.Show("Need to reinstall the software run error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then End
                End If
            End If
            SysText_ini()
            WriteINI("System", "Language", "Korean", SySpath)
            Lang_Ture(4)

        End If
    End Sub


    ''' <summary>
    ''' The prompt text and caption come from the current language INI. On Yes, the slot LED_No is
    ''' cleared, then the three effect boxes, and Pic_Hild, Send_Ture and FXForm.NEW_Data_BMP are
    ''' called for the same slot in that order.
    ''' </summary>
    Private Sub Del1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Del1.Click
        If MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT1", "", LanguageFile), GetINI("Botext", "TIPS1", "", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            RTF_Del(LED_No)
            RTF_FX1.Text = ""
            RTF_FX2.Text = ""
            RTF_FX3.Text = ""
            Pic_Hild(False, LED_No)
            Send_Ture(LED_No, False, 0)
            FXForm.NEW_Data_BMP(LED_No, 2)
        End If

    End Sub

    ''' <summary>
    ''' Resets only the effect chosen by FX_Now, rather than the whole slot that Del1_Click clears.
    ''' </summary>
    Private Sub DelTool4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DelTool4.Click
        If MessageBox.Show(Me, GetINI("Botext", "TIPSTEXT2", "", LanguageFile), GetINI("Botext", "TIPS1", "", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

            ' If FX_Now is not 1, 2 or 3, RTF_FX stays this new box, which is not on the form, so
            ' the edits below change no visible box.
            Dim RTF_FX As New RichTextBox
            If FX_Now = 1 Then
                RTF_FX = RTF_FX1
            ElseIf FX_Now = 2 Then
                RTF_FX = RTF_FX2
            ElseIf FX_Now = 3 Then
                RTF_FX = RTF_FX3
            End If

            Del_YU(FX_Now)


            ' This keeps the first 12 characters, writes the 23-character default after them and
            ' cuts everything past 35, so the box matches the record FX_Datini shows.
            RTF_FX.SelectionStart = 12
            RTF_FX.SelectionLength = 12
            RTF_FX.SelectedText = "00000030300101100000000"
            FX_Datini("00000000000000000030300101100000000")
            RTF_FX.SelectionStart = 35
            RTF_FX.SelectionLength = RTF_FX.TextLength - 35
            RTF_FX.SelectedText = ""
            ' Called last, so the saved state includes the reset record.
            RTF_SaveAll()
        End If
    End Sub

    ''' <summary>
    ''' Numbers the five rows from 1 for page LED_Page, for example page 0 gives "  1." to "  5."
    ''' and page 3 gives " 16." to " 20.". Pages 0 and 1 get two leading spaces and later pages get
    ''' one.
    ''' </summary>
    Public Sub La_Text()
        Dim STR_Page As String = ""
        If LED_Page < 2 Then
            STR_Page = " " & " "
        Else
            STR_Page = " "
        End If

        ' In VB, & binds more loosely than + and *, so the row number is computed before it is
        ' joined to the text.
        La1.Text = STR_Page & (LED_Page * 5) + 1 & "."
        La2.Text = STR_Page & (LED_Page * 5) + 2 & "."
        La3.Text = STR_Page & (LED_Page * 5) + 3 & "."
        La4.Text = STR_Page & (LED_Page * 5) + 4 & "."
        La5.Text = STR_Page & (LED_Page * 5) + 5 & "."

    End Sub

    ''' <summary>
    ''' Disables the form while it sends a fixed command and waits. HID_HM_Str is emptied first so
    ''' that an old reply is never parsed. A valid reply is 128 hex digits, or 64 bytes.
    ''' </summary>
    Private Sub FindLEDTool_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindLEDTool.Click
        Dim FindComStr As String = ""
        Find_Com_ID_data = ""
        ComTool1.Image = SysI.Images(7)
        ComTool1.Text = "USB HID"
        Type1.Text = " Type:32x64RGB"
        ZktextTool.Text = GetINI("COMtext", "COM_Text6", "", LanguageFile)
        Me.Enabled = False
        HID_HM_Str = ""
        ReadAndWriteToDevice("4C4359F20000000000000000")
        Delay_USB_HID()

        If HID_HM_Str.Length = 128 Then
            strDataS = HID_HM_Str
            ' Byte 1 must be CC and byte 2 the letter W. Byte 3 is the major version, byte 4 the
            ' minor version, bytes 5 and 6 the width (high byte first) and byte 7 the height. For
            ' example, "CC57010200400020…" gives V1.2, width 0x0040 = 64 and height 0x20 = 32.
            If Mid(strDataS, 1, 2) = "CC" Then
                Dim strDataH As String = Chr(HexToDec(Mid(strDataS, 3, 2)))
                If strDataH = "W" Then

                    Dim Ver_Major As Int16 = HexToDec(Mid(strDataS, 5, 2))
                    Dim Size_X As Int16 = (HexToDec(Mid(strDataS, 9, 2)) * 256) + HexToDec(Mid(strDataS, 11, 2))
                    Dim Size_Y As Int16 = HexToDec(Mid(strDataS, 13, 2))

                    ' Only when the reported size differs does the form take it over, clear RTF1
                    ' and call JM_ini_New.
                    If Size_X <> LED_X Or Size_Y <> LED_Y Then
                        LED_Y = Size_Y
                        LED_X = Size_X
                        Me.RTF1.Text = ""
                        JM_ini_New("")
                    End If

                    Type1.Text = " Type:WD32" & LED_X

                    ZktextTool.Text = GetINI("COMtext", "COM_Text7", "", LanguageFile) & "(" & GetINI("COMtext", "COM_Text8", "", LanguageFile) & ":V" & Ver_Major & "." & HexToDec(Mid(strDataS, 7, 2)) & ")"
                    Me.Enabled = True
                    ComTool1.Image = SysI.Images(0)

                    ' Leaving here skips the failure path below, so the success icon and status
                    ' text stay.
                    Exit Sub
                End If
            End If
        End If

        ' Reached on a wrong reply length, a missing CC header or a type byte other than W.
        FindLEDTool.Enabled = True
        Com_Nuber = "Com0"
        ComTool1.Image = SysI.Images(7)
        ComTool1.Text = "USB HID"
        ZktextTool.Text = GetINI("COMtext", "COM_Text9", "", LanguageFile)
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Str holds decimal fields at fixed 1-based positions, each sent as hex. Positions 3–5 and
    ''' 8–10 become four digits. Positions 6–7, 11–12, 16–17, 18–19 and 20–21 become two digits,
    ''' with 30 at 16–17 sent as 05. Positions 13, 14, 15, 22, 25–26 and 27 become one byte each,
    ''' with 13 and 25–26 reduced by one. Position 28 becomes a flag byte, followed by 17 zero
    ''' bytes. If an [RTF] section exists, an item count and the character records follow. "FF"
    ''' always ends the record.
    ''' </summary>
    Public Function FS_Data(ByVal Str As String) As String
        Dim xx As Integer = 0, ColorR As Int16
        Dim fs_s, JZSHZ, JZHZ, JZHZs1, JZSHZs1 As String
        Dim st1 As Int16, xi As Int32, EN_Pos As Int16
        Dim Int_OK As Int16, Byte_OK As Integer
        FS_Data = ""
        Dim CData As String = ""

        Dim tmpInt16 As Int16
        Dim Data_S As String
        ' Val gives 0 for non-numeric text. For example, "120" becomes "0078". Values of 4096 or
        ' more make this field longer than four digits.
        Int_OK = Val(Mid(Str, 3, 3))
        If Int_OK < 16 Then
            CData = "000" & Hex(Int_OK)
        ElseIf Int_OK < 256 Then
            CData = "00" & Hex(Int_OK)
        Else : CData = "0" & Hex(Int_OK)
        End If
        Data_S = CData
        Int_OK = Val(Mid(Str, 6, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData
        Int_OK = Val(Mid(Str, 8, 3))
        If Int_OK < 16 Then
            CData = "000" & Hex(Int_OK)
        ElseIf Int_OK < 256 Then
            CData = "00" & Hex(Int_OK)
        Else : CData = "0" & Hex(Int_OK)
        End If
        Data_S = Data_S & CData
        Int_OK = Val(Mid(Str, 11, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData

        tmpInt16 = Val(Mid(Str, 11, 2)) - Val(Mid(Str, 6, 2))
        ' xx keeps the digit at position 13, which later decides whether line breaks in the text
        ' are encoded.
        xx = Val(Mid(Str, 13, 1))
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 13, 1)) - 1)
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 14, 1)))
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 15, 1)))
        Int_OK = Val(Mid(Str, 16, 2))
        If Int_OK = 30 Then Int_OK = 5
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData
        Int_OK = Val(Mid(Str, 18, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData
        Int_OK = Val(Mid(Str, 20, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData


        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 22, 1)))
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 25, 2)) - 1)
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 27, 1)))
        If Val(Mid(Str, 28, 1)) = 1 Then
            ' Hex(44) is "2C", so the flag byte is 2C or 00.
            Data_S = Data_S & Hex(44)
        Else
            Data_S = Data_S & "00"
        End If
        CData = ""
        ' Seventeen zero bytes here plus the flag byte give the same header length as the 18 zero
        ' bytes in FS_Data_TW.
        For Int_OK1 As Int16 = 2 To 18
            CData &= "00"
        Next
        Data_S = Data_S & CData

        ' With no [RTF] section, no count or character records are written and the result ends
        ' right after the header with "FF".
        JZSHZ = RTF_Find(Str, "[RTF]")
        Int_OK = 0
        fs_s = ""
        Byte_OK = 0
        JZHZ = ""
        If JZSHZ <> "" Then
            ' PilText is a scratch box loaded with the stored RTF, so selecting one character at a
            ' time exposes its colour.
            PilText.Rtf = JZSHZ

            Dim xzu As String = ""
            xzu = RTF_Find(Str, "[TFONT]")

            For st1 = 0 To PilText.TextLength - 1
                PilText.SelectionStart = st1
                PilText.SelectionLength = 1

                JZHZ = PilText.SelectedText

                ' The font code comes from the [TFONT] section: Font_FH_EN is used for codes below
                ' 1000 and for the euro and won signs, and Font_FH_CN for everything else.
                If AscW(JZHZ) < 1000 Or JZHZ = "€" Or JZHZ = "₩" Then
                    Int_OK = Font_FH_EN(xzu)
                Else
                    Int_OK = Font_FH_CN(xzu)
                End If

                ColorR = Color_FH_NEW(PilText.SelectionColor)

                ' An "&" followed by three characters and another "&", such as "&012&", is one
                ' item: "D", the colour, "00" and the number in hex, here "0C". Adding 4 to st1,
                ' plus the loop's own step, skips past the closing "&". Any other "&" is encoded
                ' as a normal character.
                If JZHZ = "&" Then
                    xi = InStr(Mid(PilText.Text, st1 + 2, 4), "&")
                    If xi = 4 Then
                        xi = Val(Mid(PilText.Text, st1 + 2, 3))              'DT
                        CData = "D" & Hex(ColorR)
                        CData &= "00"
                        If xi < 16 Then
                            CData &= "0" & Hex(xi)
                        Else
                            CData &= Hex(xi)
                        End If
                        fs_s &= CData
                        Byte_OK += 1
                        st1 += 4
                    Else
                        GoTo Edit_Hzis
                    End If

                Else
Edit_Hzis:
                    ' Font and colour each take one hex digit when below 16. The prefixes below
                    ' change this for some characters.
                    CData = Hex(Int_OK) & Hex(ColorR)
                    ' Line feeds, code 10 in a RichTextBox, add the item "002020" only when xx is
                    ' above 1. Otherwise they are dropped and not counted.
                    If Asc(JZHZ) = 10 Then

                        If xx > 1 Then
                            fs_s &= "002020"
                            Byte_OK += 1
                        End If
                    Else
                        ' A non-zero EN_Pos means the type text contains "EN", which suppresses
                        ' characters from code 600 up further down.
                        EN_Pos = InStr(Type1.Text, "EN")
                        ' The euro and won signs use B as the first digit, then the font code as
                        ' two hex digits, then 01 or 06.
                        If JZHZ = "€" Then
                            CData = Hex(11) & Hex(ColorR)
                            If Int_OK < 16 Then
                                JZSHZs1 = "0" & Hex(Int_OK)
                            Else
                                JZSHZs1 = Hex(Int_OK)
                            End If
                            fs_s &= CData & JZSHZs1 & "01"
                            Byte_OK += 1

                        ElseIf JZHZ = "₩" Then
                            CData = Hex(11) & Hex(ColorR)
                            If Int_OK < 16 Then
                                JZSHZs1 = "0" & Hex(Int_OK)
                            Else
                                JZSHZs1 = Hex(Int_OK)
                            End If
                            fs_s &= CData & JZSHZs1 & "06"
                            Byte_OK += 1
                        ElseIf AscW(JZHZ) >= 32 And AscW(JZHZ) < 127 Then

                            ' For printable ASCII, a font code above 9 is split into its ones
                            ' digit in the first digit and its tens digit in the third. For
                            ' example, font 12, colour 3 and "A" give "230141", while font 5 gives
                            ' "530041".
                            If Int_OK > 9 Then
                                CData = Hex(Int_OK Mod 10) & Hex(ColorR)
                                fs_s &= CData & "0" & Hex(Int_OK \ 10) & Hex(Asc(JZHZ))
                            Else
                                CData = Hex(Int_OK) & Hex(ColorR)
                                fs_s &= CData & "00" & Hex(Asc(JZHZ))
                            End If
                            Byte_OK += 1
                        ElseIf AscW(JZHZ) < 600 Then
                            ' Characters that Char_TXT maps to "FF" are dropped and not counted.
                            ' Control characters other than line feed also reach this branch.
                            JZHZs1 = Char_TXT(JZHZ)
                            If JZHZs1 <> "FF" Then

                                CData = Hex(11) & Hex(ColorR)
                                If Int_OK < 16 Then
                                    JZSHZs1 = "0" & Hex(Int_OK)
                                Else
                                    JZSHZs1 = Hex(Int_OK)
                                End If

                                fs_s &= CData & JZSHZs1 & JZHZs1
                                Byte_OK += 1
                            End If

                        Else
                            ' Characters from code 600 up are sent as their UTF-16 code, four hex
                            ' digits, in Korean mode and as double-byte ANSI codes otherwise.
                            ' Either way this happens only when Type1.Text contains no "EN";
                            ' otherwise they are dropped.
                            If InStr(LanguageFile, "Korean") <> 0 Then
                                If AscW(JZHZ) >= 600 And EN_Pos = 0 Then
                                    fs_s &= CData & Hex(AscW(JZHZ)).PadLeft(4, "0"c)
                                    Byte_OK += 1
                                End If
                            Else
                                If Asc(JZHZ) < 0 And EN_Pos = 0 Then
                                    ' Asc gives a negative value for a double-byte ANSI character.
                                    ' Hex of that value has eight digits beginning FFFF, and Mid
                                    ' keeps the low four. For example, -12345 gives FFFFCFC7, and
                                    ' "CFC7" is kept.
                                    fs_s &= CData & Mid(Hex(Asc(JZHZ)), 5, 4)
                                    Byte_OK += 1
                                End If
                            End If

                        End If
                    End If
                End If
            Next
            ' Byte_OK counts encoded items, not hex digits, so 20 items give "0014".
            If Byte_OK < 16 Then
                CData = "000" & Hex(Byte_OK)
            ElseIf Byte_OK < 256 Then
                CData = "00" & Hex(Byte_OK)
            Else : CData = "0" & Hex(Byte_OK)
            End If

            Data_S = Data_S & CData & fs_s
        End If

        Data_S = Data_S & "FF"


        FS_Data = Data_S

    End Function



    ''' <summary>
    ''' Builds the same header fields as FS_Data but with no flag byte at position 28 and no 30-to-5
    ''' mapping. It ends with 18 zero bytes, PS_s as four hex digits and Adder as eight. No text and
    ''' no "FF" are added. For example, PS_s 3 and Adder 4096 end the record with "000300001000".
    ''' </summary>
    Public Function FS_Data_TW(ByVal Str As String, ByVal PS_s As Short, ByVal Adder As Int32) As String
        Dim xx As Integer = 0
        Dim fs_s As String
        Dim Data_S As String
        Dim CData As String = ""
        Dim Int_OK As Int16
        Int_OK = Val(Mid(Str, 3, 3))
        If Int_OK < 16 Then
            CData = "000" & Hex(Int_OK)
        ElseIf Int_OK < 256 Then
            CData = "00" & Hex(Int_OK)
        Else : CData = "0" & Hex(Int_OK)
        End If
        Data_S = CData

        Int_OK = Val(Mid(Str, 6, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S &= CData

        Int_OK = Val(Mid(Str, 8, 3))
        If Int_OK < 16 Then
            CData = "000" & Hex(Int_OK)
        ElseIf Int_OK < 256 Then
            CData = "00" & Hex(Int_OK)
        Else : CData = "0" & Hex(Int_OK)
        End If
        Data_S &= CData


        Int_OK = Val(Mid(Str, 11, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S &= CData

        Dim tmpInt16 As Int16

        tmpInt16 = Val(Mid(Str, 11, 2)) - Val(Mid(Str, 6, 2))
        xx = Val(Mid(Str, 13, 1))

        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 13, 1)) - 1)
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 14, 1)))
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 15, 1)))
        '-------------------------------------------------


        Int_OK = Val(Mid(Str, 16, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData

        Int_OK = Val(Mid(Str, 18, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData

        Int_OK = Val(Mid(Str, 20, 2))
        If Int_OK < 16 Then
            CData = "0" & Hex(Int_OK)
        Else
            CData = Hex(Int_OK)
        End If
        Data_S = Data_S & CData

        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 22, 1)))

        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 25, 2)) - 1)
        Data_S = Data_S & "0" & Hex(Val(Mid(Str, 27, 1)))
        CData = ""


        For Int_OK1 As Int16 = 1 To 18
            CData = CData & "00"
        Next

        Data_S = Data_S & CData

        fs_s = Hex(PS_s)
        CData = ""
        ' The loop pads with leading zeros up to four digits. When Hex already has four or more
        ' digits, the loop runs zero times.
        For Int_OK1 As Int16 = 1 To 4 - fs_s.Length()
            CData = CData & "0"
        Next
        Data_S = Data_S & CData & fs_s

        fs_s = Hex(Adder)
        CData = ""
        ' The same padding brings Adder to eight digits.
        For Int_OK1 As Int16 = 1 To 8 - fs_s.Length()
            CData = CData & "0"
        Next
        Data_S = Data_S & CData & fs_s
        '-------------------------------------------------

        FS_Data_TW = Data_S

    End Function

#End Region

End Class
