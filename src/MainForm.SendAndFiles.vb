' Builds the LED program image from the five program pages and sends it to a USB HID display, and
' also handles menu commands for preview style and program files, a send timeout and HID device
' discovery. SendLEDTool_Click asks the device for its identity and panel size, calls FS_Data_All
' to write the whole image as hex text into SendRTF, then slices that text into 128-character
' packets, each of which must be acknowledged. FindTheHid stores the matching device's path and
' the read and write handles that ExchangeInputAndOutputReports relies on. Device replies are read
' from the shared HID_HM_Str, which every send step clears first.
Imports newstm32.Hid
Imports newstm32.FileIO

Imports Microsoft
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks pages 1 to 5 and builds two hex strings. Str_All2 gets one record per page: "0", the
    ''' page type digit, six zeros and an index of byte offsets. Str_BC16_Sum gets each row's header
    ''' plus its rendered data. Both are padded and joined into SendRTF.Text. The function always
    ''' returns True, so callers cannot detect failure from its result.
    ''' </summary>
    Public Function FS_Data_All() As Boolean
        Dim dizhi, TW_JH As String, YANSE As Short
        ' RTF_Load_Send reloads these three boxes for each page, so the user's current text is
        ' captured here and written back after the loop.
        Dim FX1T As String = RTF_FX1.Text, FX2T As String = RTF_FX2.Text, FX3T As String = RTF_FX3.Text
        ' Data_jj counts hex characters of the body and starts at 256 to skip the header block.
        ' Halving it gives the byte offset that goes into each index entry. It is never reset, so
        ' offsets keep growing across all five pages.
        Dim Str_BC16_YS As String = "", Str_BC16_I As String = "", Str_BC16_Sum As String = "", Str_DZ_17 As String = "", Str_All2 As String = "", Data_jj As Integer = 256
        Dim Data_Strs As String, Data_Times As String = "", Data_fun1 As String, Data_YL_Str As String, Str_BC8_D As String, Data_jjX As String
        Dim Str_BC8_DX As String = "", Str_DZ_8 As String = "", Str_BC8_Y As String = "", Str_BC8_Sum As String = ""
        YANSE = 1
        Dim FX_JSX As Short
        For FX_JSX = 1 To 5
            RTF_Load_Send(FX_JSX)
            ' These are declared inside the page loop, so each page starts with fresh arrays. Only
            ' elements 0 to 2 of FX_Data_str are used.
            Dim DataX4(6) As Short, FX_Data_str(3) As String
            FX_Data_str(0) = RTF_FX1.Text
            FX_Data_str(1) = RTF_FX2.Text
            FX_Data_str(2) = RTF_FX3.Text
            Data_Strs = ""
            ' The body leaves this loop early by setting JS_Line past 2 (to 4 or 8), so not every
            ' page visits all three rows.
            For JS_Line As Integer = 0 To 2
                Data_fun1 = FX_Data_str(JS_Line)
                ' The second test reads columns 23 to 24 of the page's first row for every row. A
                ' zero value there sends even a non-empty row to the empty-page branch.
                If Data_fun1 <> "" And (Val(Mid(RTF_FX1.Text, 23, 2)) <> 0) Then          '判断如果本行有数据
                    ' The row's first character selects the page type. It is converted to Short,
                    ' and the value left after the last row processed is the one written into the
                    ' page record.
                    YANSE = Mid(Data_fun1, 1, 1)
                    TW_JH = RTF_Find(Data_fun1, "[TWR]")
                    If TW_JH <> "" Then                              '判断是文字行
                        ' Every text-row parameter comes from fixed column positions in the row
                        ' string. Times are stored offset by 16, so "20" in columns 43 to 44 gives
                        ' a play time of 20 - 16 = 4.
                        DataX4(0) = Val(Mid(Data_fun1, 42, 1))                       '获取立即方式
                        DataX4(1) = Val(Mid(Data_fun1, 47, 1))                       '获取动画方式
                        DataX4(2) = Val(Mid(Data_fun1, 8, 3)) - Val(Mid(Data_fun1, 3, 3))     '起始X
                        DataX4(3) = Val(Mid(Data_fun1, 11, 2)) - Val(Mid(Data_fun1, 6, 2))    '起始Y
                        DataX4(4) = Val(Mid(Data_fun1, 43, 2)) - 16  '获取播放时间
                        DataX4(5) = Val(Mid(Data_fun1, 45, 2)) - 16     '获取停留时间
                        ' An empty result means nothing was rendered for the row. The row then
                        ' gets the fixed placeholder header and no data.
                        Data_YL_Str = RTF_YL_Data(RTF_Find(Data_fun1, "[TWR]"), DataX4(0), DataX4(1), DataX4(2), DataX4(3), DataX4(4), DataX4(5), Val(Mid(Data_fun1, 16, 2)), Mid(Data_fun1, 51, 1))
                        If Data_YL_Str <> "" Then
                            dizhi = FS_Data_TW_New(Data_fun1, PingShu)
                        Else
                            dizhi = "00000000FF0000000000"
                        End If
                    Else
                        ' A time row carries only the header from FS_Data_Times_New. Its data part
                        ' is cleared so that the concatenation below adds nothing.
                        TW_JH = RTF_Find(Data_fun1, "[TIM0")
                        If TW_JH <> "" Then    '说明是时间
                            Data_YL_Str = ""
                            dizhi = FS_Data_Times_New(Data_fun1)
                        Else
                            TW_JH = RTF_Find(Data_fun1, "[PIC")
                            If TW_JH <> "" Then
                                Data_YL_Str = Pic_data(Data_fun1)
                                If Data_YL_Str <> "" Then
                                    dizhi = FS_Data_TW_New(Data_fun1, PingShu)
                                Else
                                    dizhi = "00000000FF0000000000"
                                End If
                            Else
                                TW_JH = RTF_Find(Data_fun1, "[GIF]")
                                If TW_JH <> "" Then
                                    ' Only the first frame is taken, so a GIF row is sent as a
                                    ' still image.
                                    Data_YL_Str = Gif_data(Data_fun1)      '暂不处理动画,取第一个
                                    If Data_YL_Str <> "" Then
                                        dizhi = FS_Data_TW_New(Data_fun1, PingShu)
                                    Else
                                        dizhi = "00000000FF0000000000"
                                    End If
                                Else
                                    dizhi = "00000000FF0000000000"
                                End If
                            End If
                        End If
                    End If
                    ' Each body entry is the header followed by its data. Data_jj advances by the
                    ' combined length, so the offset recorded for the next row points just past
                    ' this one.
                    Data_YL_Str = dizhi & Data_YL_Str
                    ' The offset is taken before Data_jj grows, so it marks where this entry
                    ' starts. For example, the first entry gets 256 \ 2 = 128. If that entry is
                    ' 1020 characters long, the next one gets (256 + 1020) \ 2 = 638.
                    Data_Strs = Data_Strs & ADD_JS_Str(Data_jj \ 2)
                    Data_jj = Data_jj + Data_YL_Str.Length
                    ' Type 1 pages use only the first row and type 2 pages use the first two. Zero
                    ' padding fills the index for the unused rows, and setting JS_Line to 4 ends
                    ' the row loop.
                    If YANSE = 1 Then
                        JS_Line = 4
                        Data_Strs = Data_Strs + "0000000000000000"
                    ElseIf YANSE = 2 And JS_Line = 1 Then
                        JS_Line = 4
                        Data_Strs = Data_Strs + "00000000"
                    End If
                Else
                    ' An empty or disabled row ends the page with type 8 and an index of 24 zeros,
                    ' and nothing is added to the body.
                    JS_Line = 8
                    Data_YL_Str = ""
                    dizhi = ""
                    YANSE = 8
                    Data_Strs = "000000000000000000000000"
                End If
                Str_BC16_Sum = Str_BC16_Sum & Data_YL_Str
            Next
            ' YANSE is concatenated in decimal, so type 8 produces the prefix "08000000".
            Str_All2 = Str_All2 & "0" & YANSE & "000000" & Data_Strs
        Next
        Dim ZF_Str As String = ""
        ' The header is padded to 256 characters only when it is shorter. Because it is shorter,
        ' Length Mod 256 equals Length. For example, a 160-character header gets 96 zeros. A
        ' header of 256 characters or more is left as it is.
        If Str_All2.Length < 256 Then
            For i As Integer = 1 To 256 - (Str_All2.Length Mod 256)
                ZF_Str = ZF_Str + "0"
            Next i        '补足
        End If
        Str_All2 = Str_All2 + ZF_Str
        ZF_Str = ""
        ' The body is padded to a multiple of 128 hex characters, which is one 64-byte packet. For
        ' example, 300 characters gets 128 - 44 = 84 zeros, giving 384.
        If Str_BC16_Sum.Length Mod 128 <> 0 Then
            For i As Integer = 1 To 128 - (Str_BC16_Sum.Length Mod 128)
                ZF_Str = ZF_Str + "0"
            Next i   '补足
        End If
        Str_BC16_Sum = Str_BC16_Sum + ZF_Str
        ' SendLEDTool_Click slices this combined text into packets, so the header always goes
        ' first and the body directly after it.
        SendRTF.Text = Str_All2 & Str_BC16_Sum
        RTF_FX1.Text = FX1T                      '恢复上次的数据
        RTF_FX2.Text = FX2T
        RTF_FX3.Text = FX3T
        Return True

    End Function

    ''' <summary>
    ''' Runs the whole send sequence: device query, optional program reload, image build, start
    ''' handshake, packets and end packet. Any reply that is missing or wrongly formed skips to the
    ''' fallback at the bottom, which shows the device as not connected.
    ''' </summary>
    Private Sub SendLEDTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendLEDTool.Click, SendledTool2.Click
        Dim FS_B As Boolean = False                            '用于写设置

        ZktextTool.Text = GetINI("COMtext", "COM_Text6", "", LanguageFile)

        ' The form stays disabled for the whole exchange. Both exit paths re-enable it.
        Me.Enabled = False
        ' The reply buffer is cleared before each command, so a reply left over from an earlier
        ' exchange cannot pass the length check. A valid reply is 128 hex characters, which is one
        ' 64-byte report.
        HID_HM_Str = ""
        ReadAndWriteToDevice("4C4359F20000000000000000")
        Delay_USB_HID()
        Dim Str1 As String, Ver_Major As String

        If HID_HM_Str.Length = 128 Then
            strDataS = HID_HM_Str
            ' The reply is accepted only if its first byte is "CC" and its second byte, read as a
            ' character, is "W".
            If Mid(strDataS, 1, 2) = "CC" Then
                Str1 = Chr(HexToDec(Mid(strDataS, 3, 2)))
                If Str1 = "W" Then                       '确定是设置格式

                    Ver_Major = HexToDec(Mid(strDataS, 5, 2))
                    ' The width is taken big-endian from reply bytes 5 and 6. For example, "01"
                    ' and "00" give 1 * 256 + 0 = 256. The height is byte 7.
                    Dim Dev_X As Short = HexToDec(Mid(strDataS, 9, 2)) * 256 + HexToDec(Mid(strDataS, 11, 2))
                    Dim Dev_Y As Short = HexToDec(Mid(strDataS, 13, 2))
                    ' When the device's panel size differs from the stored one, the new size is
                    ' kept and the open program is discarded and reloaded empty. This happens
                    ' before the image is built.
                    If Dev_X <> LED_X Or Dev_Y <> LED_Y Then
                        LED_Y = Dev_Y
                        LED_X = Dev_X

                        RTF1.Text = ""
                        JM_ini_New("")           '获取参数

                    End If
                    Type1.Text = " Type:WD32" & LED_X
                    ZktextTool.Text = GetINI("COMtext", "COM_Text7", "", LanguageFile) & "(" & GetINI("COMtext", "COM_Text8", "", LanguageFile) & ":V" & Ver_Major & "." & HexToDec(Mid(strDataS, 7, 2)) & ")"
                    ComTool1.Image = SysI.Images(0)
                    FS_B = FS_Data_All()

                    ' The size is counted in bytes, at two hex characters each. The header is
                    ' always at least 256 characters, so the smallest possible image is 128 bytes,
                    ' which means the body is empty.
                    Dim figure As Long = SendRTF.TextLength \ 2, Pkt_Zll As Integer
                    If figure <= 32768 And figure > 128 Then                     '判断大于一个包的大小
                        HID_HM_Str = ""
                        ' This start command is checked only for the length of its reply, not its
                        ' content.
                        ReadAndWriteToDevice("4C4359DD0000000000000000")
                        Delay_USB_HID()
                        If HID_HM_Str.Length = 128 Then                             '判断返回的数据是否正确 4C4359 00
                            ' Integer division sets the number of packets. Each packet is the next
                            ' 128 characters of SendRTF.
                            Pkt_Zll = SendRTF.TextLength \ 128                         '发送的总预数据量
                            Jindu1.Maximum = Pkt_Zll + 2
                            Jindu1.Value = 0
                            Jindu1.Visible = True                                                                                                      '显示进度条
                            Dim Str5 As String, A5 As Integer
                            ' On any failed acknowledgement, A5 is pushed to Pkt_Zll + 1 to end
                            ' the loop, and Next leaves it at Pkt_Zll + 2. After a clean run, A5
                            ' ends at Pkt_Zll. For example, with 10 packets and a failure on the
                            ' third, A5 ends at 12, so the test below skips the end packet.
                            For A5 = 0 To Pkt_Zll - 1
                                HID_HM_Str = ""
                                Str5 = Mid(SendRTF.Text, A5 * 128 + 1, 128)          '发送的数据
                                ReadAndWriteToDevice(Str5)             '使用十六进制数
                                Delay_USB_HID()

                                If HID_HM_Str.Length = 128 Then
                                    ' An acknowledgement must start with the command prefix and
                                    ' carry "20202020" in bytes 5 to 8.
                                    If (Mid(HID_HM_Str, 1, 6) <> "4C4359" Or Mid(HID_HM_Str, 9, 8) <> "20202020") Then
                                        A5 = Pkt_Zll + 1
                                        ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile)
                                    Else
                                        ZktextTool.Text = GetINI("COMtext", "COM_Text3", "", LanguageFile) & (A5 + 1).ToString & "(Total:" & Pkt_Zll & "Packet Data)>>>"
                                    End If
                                Else
                                    A5 = Pkt_Zll + 1
                                    ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile)
                                End If
                                ' The progress maximum is Pkt_Zll + 2, so the larger value set on
                                ' a failure still fits within the range.
                                Jindu1.Value = A5 + 1

                            Next
                            If A5 <= Pkt_Zll Then
                                HID_HM_Str = ""
                                ReadAndWriteToDevice("4C4359990000000000000000")    '发送结束包
                                Delay_USB_HID()
                                ' Because the tests are joined with And, the reply counts as
                                ' success if any one check matches. Either prefix is enough, and
                                ' so is the "20202020" field alone.
                                If Mid(HID_HM_Str, 1, 8) <> "4C4359CC" And Mid(HID_HM_Str, 1, 8) <> "4C435920" And Mid(HID_HM_Str, 9, 8) <> "20202020" Then    '各种返回编码查看器
                                    ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile)
                                    A5 = Pkt_Zll + 1
                                Else
                                    ZktextTool.Text = GetINI("COMtext", "COM_Text3", "", LanguageFile) & A5.ToString & "(Total:" & Pkt_Zll & "Packet Data)>>>"
                                End If
                            End If
                        End If
                    Else
                        ' Exactly 128 bytes means only the header was built, with no row data.
                        ' Anything above 32768 bytes gets the size warning instead.
                        If figure = 128 Then
                            ZktextTool.Text = GetINI("COMtext", "COM_Text14", "", LanguageFile)
                        Else
                            ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile) & GetINI("Setup", "Setup32", "", LanguageFile)
                        End If
                    End If
                    ' Exit Sub skips the fallback below, which is reached only when the device
                    ' query fails.
                    Me.Enabled = True
                    Jindu1.Visible = False
                    Exit Sub
                End If
            End If
        End If
        ' This is reached when the query reply is missing, not 128 characters long, or does not
        ' start with "CC" followed by "W".
        ComTool1.Image = SysI.Images(7)
        ComTool1.Text = "Auto HID"
        ZktextTool.Text = GetINI("COMtext", "COM_Text9", "", LanguageFile)
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' Clears one of the three preview pictures on the current page. An i of 1 or 2 picks the first
    ''' or second picture, and any other value picks the third. A LED_No outside 1 to 5 changes
    ''' nothing. No result is assigned, so callers receive 0.
    ''' </summary>
    Public Function Del_YU(ByVal i As Integer) As Short
        If LED_No = 1 Then
            If i = 1 Then
                Pic11.Image = Nothing
            ElseIf i = 2 Then
                Pic12.Image = Nothing
            Else
                Pic13.Image = Nothing
            End If
        ElseIf LED_No = 2 Then
            If i = 1 Then
                Pic21.Image = Nothing
            ElseIf i = 2 Then
                Pic22.Image = Nothing
            Else
                Pic23.Image = Nothing
            End If

        ElseIf LED_No = 3 Then
            If i = 1 Then
                Pic31.Image = Nothing
            ElseIf i = 2 Then
                Pic32.Image = Nothing
            Else
                Pic33.Image = Nothing
            End If
        ElseIf LED_No = 4 Then
            If i = 1 Then
                Pic41.Image = Nothing
            ElseIf i = 2 Then
                Pic42.Image = Nothing
            Else
                Pic43.Image = Nothing
            End If
        ElseIf LED_No = 5 Then
            If i = 1 Then
                Pic51.Image = Nothing
            ElseIf i = 2 Then
                Pic52.Image = Nothing
            Else
                Pic53.Image = Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' STYL1 to STYL4 act as one radio group. Each handler sets YL_Ture, and YL_FD where it
    ''' applies, saves them to the system INI file and unchecks the other three items by hand.
    ''' </summary>
    Private Sub STYL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STYL1.Click
        YL_Ture = 0
        WriteINI("System", "YL_Ture", "0", SySpath)
        STYL1.Checked = True
        STYL2.Checked = False
        STYL3.Checked = False
        STYL4.Checked = False
    End Sub

    ''' <summary>
    ''' YL_Ture 1 turns preview on, and YL_FD selects its variant: 0 here, 1 for STYL3 and 2 for
    ''' STYL4.
    ''' </summary>
    Private Sub STYL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STYL2.Click
        YL_Ture = 1
        YL_FD = 0
        WriteINI("System", "YL_Ture", "1", SySpath)
        WriteINI("System", "YL_FD", "0", SySpath)
        STYL1.Checked = False
        STYL2.Checked = True
        STYL3.Checked = False
        STYL4.Checked = False
    End Sub

    Private Sub STYL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STYL3.Click
        YL_Ture = 1
        YL_FD = 1
        WriteINI("System", "YL_Ture", "1", SySpath)
        WriteINI("System", "YL_FD", "1", SySpath)
        STYL1.Checked = False
        STYL2.Checked = False
        STYL3.Checked = True
        STYL4.Checked = False
    End Sub

    Private Sub STYL4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STYL4.Click
        YL_Ture = 1
        YL_FD = 2
        WriteINI("System", "YL_Ture", "1", SySpath)
        WriteINI("System", "YL_FD", "2", SySpath)
        STYL1.Checked = False
        STYL2.Checked = False
        STYL3.Checked = False
        STYL4.Checked = True
    End Sub

    ''' <summary>
    ''' The About box opens modeless with this form as owner, and the main form is then disabled.
    ''' Nothing in this handler enables it again.
    ''' </summary>
    Private Sub AboutTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTool.Click
        VB6.ShowForm(AboutBox1, VB6.FormShowConstants.Modeless, Me)
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' After confirmation, the program is reset to empty and the first page is selected. The
    ''' remembered file path is also cleared, so the next Save asks for a file name.
    ''' </summary>
    Private Sub NewFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFile1.Click
        If MessageBox.Show(GetINI("Botext", "TIPSTEXT5", "", LanguageFile), GetINI("Botext", "TIPS1", "", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            RTF1.Text = ""
            JM_ini_New("")           '获取节目信息
            led_pag.SelectedIndex = 0         '选择第1页
            Win_ini(200)                    '刷新一体
            WriteINI("System", "JMGFile_path", "", SySpath)         '清楚原来的文件名
        End If
    End Sub

    Private Sub OpenFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFile1.Click
        Dim choseFile As New OpenFileDialog
        With choseFile
            Dim strFilter As String = ""
            ' The file extension offered depends on LED_Type. The same choice is repeated in both
            ' save handlers.
            If LED_Type = "SC" Then
                strFilter = "LED files(*.SCLED)|*.SCLED"
            Else
                strFilter = "LED files(*.YKLED)|*.YKLED"
            End If
            .Filter = strFilter
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT6", "", LanguageFile)
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowReadOnly = True
        End With
        If choseFile.ShowDialog = DialogResult.OK Then
            Dim strSelectedFile() As String = choseFile.FileNames
            Dim strTempFiles As String = ""
            strTempFiles = strSelectedFile(0)
            ' The path is remembered before loading, so a later Save writes back to this file.
            WriteINI("System", "JMGFile_path", strTempFiles, SySpath)
            JM_ini_New(strTempFiles)

        End If

    End Sub

    ''' <summary>
    ''' Saves straight to the remembered path when it is set and the file still exists. If the path
    ''' is empty or the file is gone, control jumps to SAA1 and asks for a name.
    ''' </summary>
    Private Sub SaveFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFile1.Click
        Dim strFileName As String = ""
        strFileName = GetINI("System", "JMGFile_path", "", SySpath) '取原来路径
        If strFileName <> "" Then
            If System.IO.File.Exists(strFileName) = False Then GoTo SAA1

            RTF_SaveFile(RTF1, strFileName)
            Exit Sub
        End If
SAA1:
        Dim choseFile As New SaveFileDialog
        With choseFile
            Dim strFilter As String = ""
            If LED_Type = "SC" Then
                strFilter = "LED files(*.SCLED)|*.SCLED"
            Else
                strFilter = "LED files(*.YKLED)|*.YKLED"
            End If
            .Filter = strFilter
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT8", "", LanguageFile)
        End With

        ' Only a confirmed dialog saves. Cancelling leaves both the stored path and the file
        ' untouched.
        If choseFile.ShowDialog = DialogResult.OK Then
            Dim strSelectedFile() As String = choseFile.FileNames
            Dim strTempFiles As String = ""
            strTempFiles = strSelectedFile(0)
            WriteINI("System", "JMGFile_path", strTempFiles, SySpath)      '保存原来的文件名，以便下次不用重新选择
            RTF_SaveFile(RTF1, strTempFiles)
            Win_ini(200)                   '刷新一体
        End If
    End Sub

    ''' <summary>
    ''' Always asks for a file name, and makes the chosen file the one that later plain Saves write
    ''' to.
    ''' </summary>
    Private Sub asSaveFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles asSaveFile1.Click
        Dim choseFile As New SaveFileDialog
        With choseFile
            Dim strFilter As String = ""
            If LED_Type = "SC" Then
                strFilter = "LED files(*.SCLED)|*.SCLED"
            Else
                strFilter = "LED files(*.YKLED)|*.YKLED"
            End If
            .Filter = strFilter
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT7", "", LanguageFile)
        End With

        If choseFile.ShowDialog = DialogResult.OK Then
            Dim strSelectedFile() As String = choseFile.FileNames
            Dim strTempFiles As String = ""
            strTempFiles = strSelectedFile(0)
            WriteINI("System", "JMGFile_path", strTempFiles, SySpath)      '保存原来的文件名，以便下次不用重新选择
            RTF_SaveFile(RTF1, strTempFiles)
            Win_ini(200)                   '刷新一体
        End If
    End Sub

    ''' <summary>
    ''' Changes are ignored while TS_ini is False. CShort throws if the box text is not numeric. The
    ''' chosen number updates the preview and is written through FX_XD_Long before every page is
    ''' saved.
    ''' </summary>
    Private Sub S7Other_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles S7Other.SelectedIndexChanged
        If TS_ini = True Then
            Dim No1 As Short = CShort(S7Other.Text)
            TS_Picture(LED_No, No1)                   '立即方式
            FX_XD_Long(17, 2, No1)
            RTF_SaveAll()                           '保存所有页面
            CTS1.Hide()
        End If

    End Sub


    ''' <summary>
    ''' Same sequence as S7Other, but for the animation choice, using position 19 in FX_XD_Long.
    ''' </summary>
    Private Sub OtherT1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherT1.SelectedIndexChanged
        If TS_ini = True Then
            Dim No1 As Short = CShort(OtherT1.Text)
            TT_Picture(LED_No, No1)             '动画
            FX_XD_Long(19, 2, No1)
            RTF_SaveAll()                           '保存所有页面
            CTT1.Hide()
        End If

    End Sub

    ''' <summary>
    ''' One-shot timeout. The timer switches itself off, shows the error text, closes the serial
    ''' port if it is open and gives control back to the user.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ZktextTool.Text = GetINI("COMtext", "COM_Text2", "", LanguageFile) & ".......X"
        Jindu1.Visible = False

        If SerialPort1.IsOpen = True Then SerialPort1.Close()
        Me.Enabled = True
    End Sub

    '
    'Summary:
    '  Use Plug and Play to find a device that has the VendorID and ProductID
    '  that GetVendorAndProductIDs gives.
    '
    'Parameters:
    '  myDeviceDetected must be declared as a public variable.
    '
    'Remarks:
    '  API functions:
    '  HidD_GetHidGuid
    '  HidD_GetAttributes

    Private Function FindTheHid() As Boolean
        ' ----------------------------------------------------------
        ' - Finds a device that has the VendorID and ProductID     -
        ' - values that GetVendorAndProductIDs gives.              -
        ' ----------------------------------------------------------

        Try
            ' ***
            ' API function: HidD_GetHidGuid

            ' Purpose: Get the GUID that Windows uses to 
            '   identify HIDs.

            ' Accepts: the address of a GUID structure.

            ' Returns: the GUID.
            ' ***

            ' ***
            ' Declare local variables
            ' ***
            Dim deviceIndex As Integer
            ' Locals for the device search. stringArray has a fixed 128 slots for device path
            ' names.
            Dim hidGuid As System.Guid
            Dim bResult As Boolean
            Dim stringArray(127) As String

            ' ***
            ' Prepare to examine the selected devices
            ' ***
            myDeviceDetected = False
            Dim myProductId As Integer
            Dim myVendorId As Integer
            ' The IDs are filled in by reference and compared against every device's attributes
            ' below.
            GetVendorAndProductIDs(myVendorId, myProductId)
            ' ***
            ' The HID GUID specifies the kind of interface that
            ' is supported by a HID, not the specific device.
            ' ***

            HidD_GetHidGuid(hidGuid)

            Debug.WriteLine(MyDebugging.ResultOfAPICall("GetHidGuid"))
            ' ***
            ' Display GUID for demonstration.
            ' ***
            Debug.WriteLine("  GUID for system HIDs: " + hidGuid.ToString)

            ' ***
            ' Fill an array with the device path names of all attached HIDs.
            ' ***
            bResult = MyDeviceManagement.FindDeviceFromGuid(hidGuid, stringArray)

            ' ***
            ' If there is at least one HID, attempt to read the Vendor ID and Product ID
            ' of each device until there is a match or all devices have been examined.
            ' ***
            If bResult = True Then
                deviceIndex = 0

                ' Each candidate is opened with zero access, which only allows the attribute
                ' query. A matching handle stays open in hidHandle for the capability query, and
                ' any other handle is closed.
                Do

                    ' ***
                    ' Open a handle to the device.
                    ' To enable retrieving information about a system mouse or keyboard, 
                    ' don't request Read or Write access for this handle.
                    ' ***

                    hidHandle = CreateFile(stringArray(deviceIndex), 0, _
                    FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, _
                    OPEN_EXISTING, 0, 0)

                    Debug.WriteLine(MyDebugging.ResultOfAPICall("CreateFile"))
                    Debug.WriteLine("  Returned handle: " + hidHandle.ToString)

                    ' ***
                    ' Before we can use the handle with a HID API function, 
                    ' we need to set security access.  Set the HIDD_ATTRIBUTES
                    ' structure's Size member to the size of the structure. 
                    ' ***

                    If Not (hidHandle.IsInvalid) Then

                        ' The Size member must hold the structure's own size before
                        ' HidD_GetAttributes will fill it.
                        MyHid.DeviceAttributes.Size = Marshal.SizeOf(MyHid.DeviceAttributes)

                        bResult = HidD_GetAttributes _
                           (hidHandle, MyHid.DeviceAttributes)

                        If bResult Then
                            Debug.WriteLine("  HIDD_ATTRIBUTES structure filled " + _
                               "without error.")
                            Debug.WriteLine("  Structure size: " + _
                               CStr(MyHid.DeviceAttributes.Size))
                            Debug.WriteLine("  Vendor ID: " + _
                               Hex$(MyHid.DeviceAttributes.VendorID))
                            Debug.WriteLine("  Product ID: " + _
                               Hex$(MyHid.DeviceAttributes.ProductID))
                            Debug.WriteLine("  Version Number: " + _
                               Hex$(MyHid.DeviceAttributes.VersionNumber))

                            ' ***
                            ' Find out if the device matches the one being searched for.
                            ' Compare the Vendor ID and product ID with the values searched for.
                            ' ***

                            If ((MyHid.DeviceAttributes.VendorID = myVendorId) _
                                And (MyHid.DeviceAttributes.ProductID = myProductId)) Then
                                Debug.WriteLine("  My device detected")
                                ' ***
                                ' Save the DevicePathName for OnDeviceChange().
                                ' ***
                                myDeviceDetected = True
                                ' The path kept here is reused below to open the read and write
                                ' handles and to register for notifications.
                                myDevicePathName = stringArray(deviceIndex)

                            Else
                                myDeviceDetected = False
                                ' ***
                                ' There's a handle to the device.
                                ' Close the handle it if it's
                                ' not the one searched for.
                                hidHandle.Close()

                            End If
                        Else
                            ' There was a problem in retrieving the information.
                            Debug.WriteLine("  Error in filling HIDD_ATTRIBUTES structure.")
                            ' A device whose attributes cannot be read is treated as a non-match,
                            ' and the search continues.
                            myDeviceDetected = False
                            hidHandle.Close()
                        End If
                    End If
                    ' ***
                    ' Keep looking until we find the device or there are no devices left to examine.
                    ' ***
                    deviceIndex = deviceIndex + 1
                Loop Until _
                    (myDeviceDetected = True) _
                    Or (deviceIndex = stringArray.Length)
            End If

            ' ***
            ' Register to receive notifications if the device is removed 
            ' or attached to a USB hub.
            ' ***
            If myDeviceDetected = True Then
                ' ***
                ' A handle to a window is required for notification of 
                ' device removal.
                ' ***

                bResult = MyDeviceManagement.RegisterForDeviceNotifications _
                    (myDevicePathName, FrmMy.Handle, hidGuid, deviceNotificationHandle)

                ' The read and write handles below are opened only when registration succeeded. If
                ' it fails, the function still returns True, but with no read or write handle from
                ' this call.
                Debug.WriteLine("RegisterForDeviceNotifications = " + CStr(bResult))

                ' ***
                ' Get the device's capablilties.
                ' ***
                MyHid.Capabilities = MyHid.GetDeviceCapabilities(hidHandle)
                ' Capabilities are read from the zero-access handle, before the read and write
                ' handles exist.
                If bResult = True Then
                    hidUsage = MyHid.GetHidUsage(MyHid.Capabilities)

                    ' ***
                    ' Get the Input report buffer size.
                    ' ***

                    GetInputReportBufferSize()

                    ' ***
                    ' Get handles to use in requesting Input and Output reports.
                    ' Separate handles are used for reading (overlapped) and writing.
                    ' ***

                    readHandle = CreateFile(myDevicePathName, _
                    GENERIC_READ, _
                    FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                     IntPtr.Zero, OPEN_EXISTING, FILE_FLAG_OVERLAPPED, 0)

                    Debug.WriteLine(MyDebugging.ResultOfAPICall("CreateFile, ReadHandle"))
                    Debug.WriteLine("  Returned handle: " + readHandle.ToString)

                    ' If the read handle cannot be opened, only exclusiveAccess is set, and no
                    ' write handle is opened.
                    If (readHandle.IsInvalid) Then
                        ' ***
                        ' The device is in use by another driver or application.
                        ' ***
                        exclusiveAccess = True
                    Else

                        ' The read handle is overlapped but the write handle is not. Writes
                        ' therefore block, and reads go through the asynchronous delegate.
                        writeHandle = CreateFile(myDevicePathName, _
                            GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                            IntPtr.Zero, OPEN_EXISTING, 0, 0)

                        Debug.WriteLine(MyDebugging.ResultOfAPICall("CreateFile, WriteHandle"))
                        Debug.WriteLine("  Returned handle: " + writeHandle.ToString)

                        ' ***
                        ' Flush any waiting reports in the input buffer.
                        ' (may need to be more sophisticated than this)
                        ' ***
                        MyHid.FlushQueue(readHandle)
                    End If
                End If
            Else
                System.Diagnostics.Debug.WriteLine(" Device not found.")

            End If

            ' ***
            ' Return True if the device is detected, False if not detected.
            ' ***
            Return myDeviceDetected
        Catch ex As Exception
            ' The exception is shown and then rethrown, so callers still see the failure.
            DisplayException(Me.Name, ex)
            Throw

        End Try

    End Function
    '
    'Summary:
    '  OnDeviceChange looks for a specific USB device.

    Private Sub DeviceHasChanged()
        ' ***
        ' Note: Because this procedure is called in response to a device change message,
        ' the procedure is executed only if the appropriate device is attached or removed.
        ' No additional filtering is needed.
        ' ***
        Try
            ' ***
            ' Stop getting device notifications.
            ' ***              
            If (myDeviceDetected = True) Then
                ' Notifications are stopped only if a device was registered. The open handles are
                ' left as they are.
                MyDeviceManagement.StopReceivingDeviceNotifications _
                                          (deviceNotificationHandle)
            End If

            ' ***
            ' Change the status of the device.
            ' ***
            myDeviceDetected = False
        Catch ex As Exception
            DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Matches the signature of InputReportViaInterruptTransfer.Read, so it can run through
    ''' BeginInvoke. Its ByRef results come back through the completion callback, not to the caller.
    ''' </summary>
    Private Delegate Sub ReadInputReportDelegate _
         (ByVal hidHandle As SafeFileHandle, _
          ByVal readHandle As SafeFileHandle, _
          ByVal writeHandle As SafeFileHandle, _
          ByRef myDeviceDetected As Boolean, _
          ByRef inputReportBuffer() As Byte, _
          ByRef success As Boolean)

    ''' <summary>
    ''' Writes HEX_String to the device as one Output report, then starts an asynchronous read and
    ''' returns at once. The return value is always an empty string, so any reply arrives only
    ''' through GetInputReportData.
    ''' </summary>
    Public Function ExchangeInputAndOutputReports(HEX_String As String) As String
        Dim Data_Str As String = ""
        Dim inputReportBuffer() As Byte = Nothing
        Dim outputReportBuffer() As Byte = Nothing

        Try
            Dim success As Boolean = False

            ' ***
            ' Don't attempt to exchange reports if valid handles
            ' aren't available (as for a mouse or keyboard under Windows 2000 and XP. 
            ' ***

            If ((readHandle.IsInvalid = False) _
              And (writeHandle.IsInvalid = False)) Then
                ' ***
                ' Get the number of bytes in the device's Output report.
                ' ***

                If MyHid.Capabilities.OutputReportByteLength > 0 Then
                    ' ***
                    ' Set the size of the Output report buffer.
                    ' ***
                    Array.Resize(outputReportBuffer, _
                        MyHid.Capabilities.OutputReportByteLength)

                    ' ***
                    ' The first byte is the report ID; the bytes of the
                    ' hex string follow it.
                    ' ***

                    outputReportBuffer(0) = 0
                    Dim i As Short
                    For i = 1 To HEX_String.Length Step 2
                        If i > 128 Then
                            i = 129
                            Exit For
                        End If
                        ' Character positions 1, 3, 5 and so on map to report bytes 1, 2, 3 and so
                        ' on, after the report ID in byte 0. For example, "1F" at position 1
                        ' becomes 31 in byte 1. Stopping past position 128 limits the string to 64
                        ' bytes, so the report must be at least 65 bytes long.
                        outputReportBuffer(i \ 2 + 1) = Val("&H" & Mid(HEX_String, i, 2))
                    Next
                    ' Write a Report
                    Dim ioTransfer = New OutputReportViaInterruptTransfer()
                    success = ioTransfer.Write(outputReportBuffer, writeHandle)

                    If (success = True) Then
                    Else
                    End If

                Else
                    ' ***
                    ' A length of zero for the Output report is possible if the
                    ' device's only function is to provide Input reports.
                    ' ***
                End If
                ' success is cleared so the read starts with no result carried over from the
                ' write.
                success = False
                ' ***
                ' Attempt to read an Input report by using 
                ' interrupt data transfers.
                ' ***

                If MyHid.Capabilities.InputReportByteLength > 0 Then
                    ' ***
                    ' Set the size of the Input report buffer.
                    ' ***

                    Array.Resize(inputReportBuffer, _
                         MyHid.Capabilities.InputReportByteLength)

                    ' ***
                    ' Read an Input report 

                    ' Use a delegate to retrieve the returned data and 
                    ' display the results on the same thread as the form.
                    ' ***
                    Dim inputReportViaInterruptTransfer As New InputReportViaInterruptTransfer
                    Dim readInputReportDelegate As New ReadInputReportDelegate(AddressOf inputReportViaInterruptTransfer.Read)
                    ' BeginInvoke returns without waiting, so this method does not see the data
                    ' that is read.
                    Dim asyncResult As IAsyncResult = readInputReportDelegate.BeginInvoke _
                               (hidHandle, readHandle, writeHandle, myDeviceDetected, inputReportBuffer, _
                                success, AddressOf GetInputReportData, readInputReportDelegate)

                Else
                End If

            Else
            End If

        Catch ex As Exception
            DisplayException(Me.Name, ex)
            Throw
        End Try
        Return Data_Str
    End Function

End Class
