' Drives the serial-port side of the form. ONMLoadA runs a stop-and-wait upload in which each
' single-byte CC reply from SerialPort1 advances a state machine held in LED_COM_Char,
' LED_COM_Long (entry index into LED_COM_Data, 0-299) and LED_COM_JS (512-character chunk index),
' while an EE reply ends the session. Every outgoing frame is built as hex text, escaped by Usa_Zy
' and checksummed by JYda. It is then wrapped in 80 markers and sent by fsong from the shared
' Hexsj field. ComSP1 replies are collected in strDataS until 52 hex characters arrive, and then
' ONMLoadB decodes the display's size, variant and firmware figures. Both DataReceived handlers
' run off the UI thread and hand work to the form through BeginInvoke, while the rest handles
' device removal, language-menu state and saving on close.
Imports System.Text ' 需要命名空间System.Text，才能使用StringBuilder类文本输入。
Imports System.IO ' 需要命名空间System.IO，才能使用File类读写文件。
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "处理设备改变"
    ''' <summary>
    ''' Called with a WM_DEVICECHANGE message. Only a removal whose path matches myDevicePathName
    ''' changes state, by clearing FrmMy.myDeviceDetected. Any exception is shown through
    ''' Hid.DisplayException and then rethrown to the caller.
    ''' </summary>
    Friend Sub OnDeviceChange(ByVal m As Message)
        Debug.WriteLine("WM_DEVICECHANGE")

        Try
            Select Case m.WParam.ToInt32
                Case DBT_DEVICEARRIVAL
                    Debug.WriteLine("A device has been attached.")

                    ' A matching arrival leaves all state unchanged.
                    If (MyDeviceManagement.DeviceNameMatch(m, myDevicePathName)) Then
                    End If

                Case DBT_DEVICEREMOVECOMPLETE
                    Debug.WriteLine("A device has been removed.")

                    If (MyDeviceManagement.DeviceNameMatch(m, myDevicePathName)) Then
                        FrmMy.myDeviceDetected = False
                    End If
                Case Else

            End Select
        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub
#End Region


#Region "USB-HID设备事件"
#End Region


#Region "USB-HID设备 方法/函数"

#End Region

#Region "串口设备函数"

    ''' <summary>
    ''' Checksum of a hex string: it adds HexToDec of each two-character pair, formats the total
    ''' with Hex and keeps the last two digits, so the result is the total modulo 256. A total of
    ''' 258 gives Hex "102" and Mid keeps "02". A total under 16, such as 9, becomes "09".
    ''' </summary>
    Function JYda(ByVal strda As String) As String
        Dim Redata As String = ""
        Dim added As Long = 0
        Dim redat2 As String = ""
        For i As Integer = 1 To strda.Length Step 2
            added += HexToDec(Mid(strda, i, 2))
        Next i
        redat2 = Hex(added)
        If redat2.Length < 2 Then
            Redata = "0" + redat2
        Else
            Redata = Mid(redat2, redat2.Length - 1, 2)
        End If
        ' 80 marks frame boundaries in ONMLoadA, so a checksum of 80 is sent as 7F and the
        ' checksum byte never equals the marker.
        If Redata = "80" Then Redata = "7F"
        Return Redata
    End Function

    ''' <summary>
    ''' Escapes a frame body pair by pair so the 80 marker cannot appear inside it: 80 becomes 7F01,
    ''' the escape byte 7F itself becomes 7F02, and other pairs pass through. For example "12807F"
    ''' becomes "127F017F02". The input must be an even-length hex string.
    ''' </summary>
    Function Usa_Zy(ByVal strda As String) As String
        Dim C As Int16
        Dim redat As String = ""
        Dim redat2 As String = ""

        For C = 1 To strda.Length Step 2
            redat2 = Mid(strda, C, 2)
            If redat2 = "80" Then
                redat += "7F01"
            ElseIf redat2 = "7F" Then
                redat += "7F02"
            Else
                redat += redat2
            End If
        Next
        Return redat
    End Function


    ''' <summary>
    ''' Converts the hex text in Hexsj into bytes, two characters per byte, and writes them to
    ''' SerialPort1, so Hexsj must be set before each call. For i = 1, 3, 5 the index (i - 1) / 2 is
    ''' 0, 1, 2.
    ''' </summary>
    Private Sub fsong()
        Dim Bb(Len(Hexsj) \ 2 - 1) As Byte
        For i As Integer = 1 To Len(Hexsj) Step 2
            Bb((i - 1) / 2) = Val("&H" & Mid(Hexsj, i, 2))
        Next

        SerialPort1.Write(Bb, 0, Bb.Length)   '发送数据(字节)

    End Sub

    ''' <summary>
    ''' Runs on a serial-port worker thread. It copies every waiting byte into the shared mRecvByte
    ''' buffer and queues ONMLoadA on the UI thread with BeginInvoke, because ONMLoadA touches
    ''' controls and timers. ONMLoadA ignores the arguments it is given.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim n As Integer = SerialPort1.BytesToRead
        ReDim mRecvByte(n - 1)
        SerialPort1.Read(mRecvByte, 0, n)
        Me.BeginInvoke(New EventHandler(AddressOf ONMLoadA), SerialPort1.BytesToRead)
    End Sub

    ''' <summary>
    ''' Only a reply of exactly one byte, CC or EE, is acted on. Other replies are converted to text
    ''' and then ignored.
    ''' </summary>
    Sub ONMLoadA(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer, LED_NEW_SIZE As String = "", LED_Long As Integer

        strData = ""

        For I = 0 To UBound(mRecvByte)

            ' Each byte becomes two uppercase hex digits, padded with 0 below 16: 5 gives "05" and
            ' 204 gives "CC".
            strData = strData & IIf(mRecvByte(I) > 15, Hex(mRecvByte(I)), "0" & Hex(mRecvByte(I)))
        Next I
        If strData = "CC" Then
            ' The acknowledgement stops Timer1, and each branch that sends a further frame
            ' re-enables it after fsong.
            Timer1.Enabled = False

            If LED_COM_Char = "54" Then
                '  CC-C01-LEM
            ElseIf LED_COM_Char = "44" Then
                '读到文件的尾部了-发送表箱的位置
                For i = LED_COM_Long To 299
                    ' Starting phase: find the first non-empty entry at or after LED_COM_Long and
                    ' send its first chunk. LED_COM_L counts whole 512-character chunks (256 bytes
                    ' each).
                    If LED_COM_Data(i) <> "" Then
                        LED_COM_Long = i
                        LED_COM_L = LED_COM_Data(i).Length \ 512
                        Jindu1.Value = i
                        ' Setting i to 300 makes Next step it past 299, so only the first entry
                        ' found is sent.
                        i = 300
                        LED_COM_JS = 0
                        LED_COM_Char = "DD"

                        ' Builds the three-byte address: entry index high byte, low byte, then
                        ' chunk index. For entry 258, chunk 0: 258 \ 256 = 1 gives "01", 258 Mod
                        ' 256 = 2 gives "02", and the chunk gives "00". The high byte gets two
                        ' digits only by the fixed "0" prefix, which holds while the index stays
                        ' below 300.
                        LED_Long = LED_COM_Long \ 256
                        LED_NEW_Data = "0" + Hex(LED_Long)
                        LED_Long = LED_COM_Long Mod 256
                        If LED_Long < 16 Then
                            LED_NEW_Data += "0" + Hex(LED_Long)
                        Else
                            LED_NEW_Data += Hex(LED_Long)
                        End If
                        If LED_COM_JS < 16 Then
                            LED_NEW_Data += "0" + Hex(LED_COM_JS)
                        Else
                            LED_NEW_Data += Hex(LED_COM_JS)
                        End If

                        Jindu1.Value = LED_COM_Long

                        ' Frame body: command byte, three zero bytes, the address, two zero bytes,
                        ' then up to 512 hex characters of the current chunk. Mid returns fewer
                        ' characters when the entry ends early.
                        LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(LED_COM_Data(LED_COM_Long), 1 + LED_COM_JS * 512, 512)

                        LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                        ' The checksum is computed over the escaped body, and the whole frame is
                        ' then wrapped in 80 markers.
                        Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                        ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile)
                        fsong()
                        Timer1.Enabled = True
                    End If
                Next
            ElseIf LED_COM_Char = "DD" Then
                ' An acknowledged DD frame sends the next chunk of the same entry while chunks
                ' remain.
                LED_COM_JS = LED_COM_JS + 1
                If LED_COM_JS < LED_COM_L Then
                    LED_COM_Char = "DD"
                    LED_Long = LED_COM_Long \ 256
                    LED_NEW_Data = "0" + Hex(LED_Long)
                    LED_Long = LED_COM_Long Mod 256
                    If LED_Long < 16 Then
                        LED_NEW_Data += "0" + Hex(LED_Long)
                    Else
                        LED_NEW_Data += Hex(LED_Long)
                    End If
                    If LED_COM_JS < 16 Then
                        LED_NEW_Data += "0" + Hex(LED_COM_JS)
                    Else
                        LED_NEW_Data += Hex(LED_COM_JS)
                    End If

                    LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(LED_COM_Data(LED_COM_Long), 1 + LED_COM_JS * 512, 512)

                    LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                    Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                    ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "..... 1"
                    fsong()

                    Timer1.Enabled = True
                Else
                    ' The entry is finished, so move on to the next non-empty entry below 300.
                    LED_COM_Long = LED_COM_Long + 1
                    If LED_COM_Long < 300 Then

                        For i = LED_COM_Long To 299
                            If LED_COM_Data(i) <> "" Then
                                LED_COM_Long = i
                                LED_COM_L = LED_COM_Data(i).Length \ 512
                                Jindu1.Value = i
                                ' 305 becomes 306 after Next, and the test below uses 306 to tell
                                ' that an entry was found; when the search runs out, i ends at
                                ' 300.
                                i = 305
                                LED_COM_JS = 0
                                LED_COM_Char = "DD"

                                LED_Long = LED_COM_Long \ 256
                                LED_NEW_Data = "0" + Hex(LED_Long)
                                LED_Long = LED_COM_Long Mod 256
                                If LED_Long < 16 Then
                                    LED_NEW_Data += "0" + Hex(LED_Long)
                                Else
                                    LED_NEW_Data += Hex(LED_Long)
                                End If
                                If LED_COM_JS < 16 Then
                                    LED_NEW_Data += "0" + Hex(LED_COM_JS)
                                Else
                                    LED_NEW_Data += Hex(LED_COM_JS)
                                End If

                                Jindu1.Value = LED_COM_Long

                                LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(LED_COM_Data(LED_COM_Long), 1 + LED_COM_JS * 512, 512)

                                LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                                Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                                ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "..... 2"
                                fsong()

                                Timer1.Enabled = True
                            End If
                        Next
                        ' No further entries: start the 1D phase with Seng_TWDATA if it has
                        ' content, otherwise send the closing 99 frame.
                        If i <> 306 Then
                            If Seng_TWDATA <> "" Then
                                LED_COM_Char = "1D"
                                LED_COM_L = Seng_TWDATA.Length \ 512

                                LED_COM_JS = 0
                                LED_NEW_Data = "000000"
                                ' The first 1D frame carries address 000000, which is chunk 0.
                                LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(Seng_TWDATA, 1 + LED_COM_JS * 512, 512)

                                LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                                Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                                ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 3"
                            Else
                                LED_COM_Char = "99"
                                ' Fixed closing frame: command 99, zero bytes and checksum 99 (the
                                ' sum of 99 and zeros), between 80 markers. Its body holds no 80
                                ' or 7F, so it needs no escaping.
                                Hexsj = "809900000000000000000099" + "80"
                                ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 4"
                                Jindu1.Value = 300
                            End If
                            fsong()

                            Timer1.Enabled = True
                        End If
                    Else
                        ' Reached when the entry index passes 299, this makes the same choice
                        ' between the 1D phase and the closing frame as above.
                        If Seng_TWDATA <> "" Then
                            LED_COM_Char = "1D"
                            LED_COM_L = Seng_TWDATA.Length \ 512

                            LED_COM_JS = 0
                            LED_NEW_Data = "000000"
                            LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(Seng_TWDATA, 1 + LED_COM_JS * 512, 512)

                            LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                            Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                            ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 3"
                        Else
                            LED_COM_Char = "99"
                            Hexsj = "809900000000000000000099" + "80"
                            ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 4"
                            Jindu1.Value = 300
                        End If
                        fsong()

                        Timer1.Enabled = True
                    End If
                End If
            ElseIf LED_COM_Char = "1D" Then
                '读表箱名称
                LED_COM_JS = LED_COM_JS + 1

                ' Sends the remaining chunks of Seng_TWDATA, and the progress bar continues from
                ' 300 by chunk number.
                If LED_COM_JS < LED_COM_L Then
                    Jindu1.Value = 300 + LED_COM_JS
                    LED_COM_Char = "1D"


                    ' The address here is 00 followed by the chunk index as four hex digits, so
                    ' chunk 20 gives "000014".
                    LED_NEW_Data = "00"
                    If LED_COM_JS < 16 Then
                        LED_NEW_Data += "000" + Hex(LED_COM_JS)
                    ElseIf LED_COM_JS < 256 Then
                        LED_NEW_Data += "00" + Hex(LED_COM_JS)
                    ElseIf LED_COM_JS < 4096 Then
                        LED_NEW_Data += "0" + Hex(LED_COM_JS)

                    Else
                        LED_NEW_Data += Hex(LED_COM_JS)
                    End If

                    LED_NEW_Data = LED_COM_Char & "000000" & LED_NEW_Data & "0000" & Mid(Seng_TWDATA, 1 + LED_COM_JS * 512, 512)

                    LED_NEW_Data = Usa_Zy(LED_NEW_Data)

                    Hexsj = "80" + LED_NEW_Data + JYda(LED_NEW_Data) + "80"
                    ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 3"
                Else
                    ' All chunks are sent, so switch to the closing frame.
                    LED_COM_Char = "99"
                    Hexsj = "809900000000000000000099" + "80"
                    ZktextTool.Text = GetINI("COMtext", "COM_Text1", "", LanguageFile) & "....... 4"
                    Jindu1.Value = 300 + Seng_TWDATA.Length \ 512
                End If
                fsong()

                Timer1.Enabled = True
                Me.Jindu1.Value += 1
            ElseIf LED_COM_Char = "99" Then

                ' The closing frame was acknowledged: close the port, show the COM_Text3 message,
                ' reset the progress bar and re-enable the form.
                If SerialPort1.IsOpen Then SerialPort1.Close() '如果串口打开，则将其关闭'获取串口的状态，即是否打开
                ZktextTool.Text = GetINI("COMtext", "COM_Text3", "", LanguageFile) & "....... 5"
                Jindu1.Value = 301 + Seng_TWDATA.Length \ 512 + 0
                Jindu1.Visible = False
                Jindu1.Value = 1
                Me.Enabled = True

            End If


        End If
        ' An EE reply in any phase ends the session the same way, with the COM_Text2 message.
        If strData = "EE" Then

            If SerialPort1.IsOpen Then SerialPort1.Close() '如果串口打开，则将其关闭'获取串口的状态，即是否打开
            Timer1.Enabled = False
            ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile) & "....... X"
            Jindu1.Visible = False
            Jindu1.Value = 1

            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Unlike SerialPort1's handler, this one appends to strDataS across events, so a reply split
    ''' over several reads is joined. ONMLoadB is queued only when the text holds exactly 52 hex
    ''' characters (26 bytes). A runtime error jumps to L0, and the text gathered so far stays in
    ''' strDataS.
    ''' </summary>
    Private Sub ComSP1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles ComSP1.DataReceived
        On Error GoTo L0
        System.Threading.Thread.Sleep(2)
        My.Application.DoEvents()
        Dim n As Integer = ComSP1.BytesToRead
        ReDim mRecvByte(n - 1)
        ComSP1.Read(mRecvByte, 0, n)
        For I = 0 To UBound(mRecvByte)

            strDataS = strDataS & IIf(mRecvByte(I) > 15, Hex(mRecvByte(I)), "0" & Hex(mRecvByte(I)))

        Next I
        If strDataS.Length = 52 Then
            Me.BeginInvoke(New EventHandler(AddressOf ONMLoadB), ComSP1.BytesToRead)

        End If
L0:
    End Sub
    ''' <summary>
    ''' Decodes a 26-byte reply that starts with CC. Bytes 2-3 are read as two characters that must
    ''' equal LED_Type, and then the size, variant, firmware number and language code are shown and
    ''' ComSP1 is closed. A reply with any other first byte clears strDataS so the next reply starts
    ''' fresh.
    ''' </summary>
    Sub ONMLoadB(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Tv As Int32 = 0

        If strDataS.Length = 52 Then
            If Mid(strDataS, 1, 2) = "CC" Then
                Dim LED_CY As String, Sver As Integer

                LED_CY = Chr(HexToDec(Mid(strDataS, 3, 2))) & Chr(HexToDec(Mid(strDataS, 5, 2)))
                If LED_CY = LED_Type Then
                    LED_COM_Ture_Ci = LED_COM_Ture_Ci + 1
                    ' Width is bytes 4-5, first value times 256 plus second, so values 1 and 64
                    ' give 320. Height is byte 6.
                    LED_X1 = (HexToDec(Mid(strDataS, 7, 2))) * 256 + HexToDec(Mid(strDataS, 9, 2))
                    LED_Y1 = HexToDec(Mid(strDataS, 11, 2))
                    Dim Sg As String = ""
                    ' Only the second hex digit of byte 7 is read: 0 selects S, and anything else
                    ' selects D.
                    Sver = HexToDec(Mid(strDataS, 14, 1))
                    If Sver = 0 Then
                        Sg = "S"
                    Else
                        Sg = "D"
                    End If
                    ' Bytes 8 and 9 form a dotted number, so values 2 and 5 give "2.5".
                    Dim S1 As String = HexToDec(Mid(strDataS, 15, 2))

                    Tv = HexToDec(Mid(strDataS, 17, 2))
                    S1 += "." & Tv
                    LED_LG = HexToDec(Mid(strDataS, 19, 2))
                    Dim Sc As String
                    ' Byte 10 selects the suffix: 0 gives SC, 1 gives TC, and any other value
                    ' gives EN.
                    If LED_LG = 0 Then
                        Sc = "SC"
                    ElseIf LED_LG = 1 Then
                        Sc = "TC"

                    Else
                        Sc = "EN"
                    End If

                    ' With height 32, width 320, variant S and suffix SC this shows
                    ' "Type:32X320S-SC".
                    Type1.Text = "Type:" & LED_Y1 & "X" & LED_X1 & Sg & "-" & Sc
                    ZktextTool.Text = GetINI("COMtext", "COM_Text7", "", LanguageFile) & "(" & GetINI("COMtext", "COM_Text8", "", LanguageFile) & S1 & ")"
                    If ComSP1.IsOpen Then ComSP1.Close()
                End If
            Else
                strDataS = ""
            End If
        End If
    End Sub


#End Region


    ''' <summary>
    ''' On close, RTF1 is saved to the WorkData file named for the current LED_Type (RB through
    ''' RTF_SaveFile), and any other type saves nothing. When WZXX_ZCB_Ture is not "0", font
    ''' smoothing is switched on system-wide and written to the user profile. End then stops the
    ''' whole application at once.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If LED_Type = "SC" Then
            RTF1.SaveFile(My.Application.Info.DirectoryPath & "\WorkData\Data.SCLED")
        ElseIf LED_Type = "YK" Then
            RTF1.SaveFile(My.Application.Info.DirectoryPath & "\WorkData\Data.YKLED")
        ElseIf LED_Type = "RB" Then
            RTF_SaveFile(RTF1, My.Application.Info.DirectoryPath & "\WorkData\Data.RBLED")
        End If
        If WZXX_ZCB_Ture <> "0" Then
            SystemParametersInfo(SPI_SETFONTSMOOTHING, -1, 0, SPIF_UPDATEINIFILE)
        End If
        End
    End Sub

#Region "语言选择"

    ''' <summary>
    ''' Clears all five language menu checks and checks the one at index m, so a value outside 0-4
    ''' leaves none checked. No return value is assigned, so callers get 0.
    ''' </summary>
    Public Function Lang_Ture(ByVal m As Int16) As Int16

        LTOOLS0.Checked = False
        LTOOLS1.Checked = False
        LTOOLS2.Checked = False
        LTOOLS3.Checked = False
        LTOOLS4.Checked = False


        Select Case m
            Case 0
                LTOOLS0.Checked = True
            Case 1
                LTOOLS1.Checked = True
            Case 2
                LTOOLS2.Checked = True
            Case 3
                LTOOLS3.Checked = True
            Case 4
                LTOOLS4.Checked = True
        End Select
    End Function

    ''' <summary>
    ''' Reads the Language key from System.ini. "auto" uses the name returned by GetOsType and
    ''' checks item 0, a known name checks items 1-4, and any other name checks item 0. Either way
    ''' LanguageFile becomes Language\&lt;name&gt;.ini under the application folder (Korean gives
    ''' Language\Korean.ini), and ONMLoadA and ONMLoadB read their messages from it.
    ''' </summary>
    Public Function Langua() As Int16
        Dim OS_Lang As String
        Dim SysFile As String = My.Application.Info.DirectoryPath & "\System.ini"
        Dim Path_of_Language As String = My.Application.Info.DirectoryPath & "\Language\"

        LTOOLS1.Text = "English"
        LTOOLS2.Text = "Simplified Chinese"
        LTOOLS3.Text = "Traditional Chinese"
        LTOOLS4.Text = "Korean"

        Dim Language_Lang_isFound As Boolean = False
        Dim temp_data_from_System_ini As String = ""
        Dim Choose_Lang_Ture As Int16 = 0
        OS_Lang = ""
        temp_data_from_System_ini = GetINI("System", "Language", "", SysFile)
        If temp_data_from_System_ini = "auto" Then
            temp_data_from_System_ini = GetOsType()
        Else
            If temp_data_from_System_ini = "English" Then Choose_Lang_Ture = 1
            If temp_data_from_System_ini = "Simplified Chinese" Then Choose_Lang_Ture = 2
            If temp_data_from_System_ini = "Traditional Chinese" Then Choose_Lang_Ture = 3
            If temp_data_from_System_ini = "Korean" Then Choose_Lang_Ture = 4

            Lang_Ture(Choose_Lang_Ture)
        End If
        ' The key is read again because the OS name has replaced the stored value, and this check
        ' is how auto mode gets item 0 checked.
        If GetINI("System", "Language", "", SysFile) = "auto" Then
            Lang_Ture(0)
        End If

        LanguageFile = My.Application.Info.DirectoryPath & "\Language\" & temp_data_from_System_ini & ".ini"
    End Function
#End Region


#Region "------------------------------------JM ini文件保存"
    ''' <summary>
    ''' Copies the size decoded by ONMLoadB into LED_X and LED_Y and rewrites RTF1 with three lines
    ''' in the [TAG]value[TAG] form, such as "[LED_X]320[LED_X]". It then calls Win_ini(200). The
    ''' result is never set to True, so it returns False.
    ''' </summary>
    Function JM_ini_Save_Ture() As Boolean
        JM_ini_Save_Ture = False
        Dim pdata1 As String = ""

        LED_X = LED_X1
        LED_Y = LED_Y1

        '   文件内容写入到编辑区
        RTF1.Text = ""
        RTF1.Text = RTF1.Text & "[LED_X]" & LED_X & "[LED_X]" & vbNewLine
        RTF1.Text = RTF1.Text & "[LED_Y]" & LED_Y & "[LED_Y]" & vbNewLine
        RTF1.Text = RTF1.Text & "[LED_LED]" & "LCY" & "[LED_LED]" & vbNewLine

        Win_ini(200)

    End Function
#End Region

End Class
