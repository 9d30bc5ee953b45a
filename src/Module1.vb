' Holds the program-wide state and helpers behind MainForm. It reads localized captions from
' LanguageFile and keeps per-slot text in MainForm.RTF1 between [IDnnn] tag pairs. It renders
' text, pictures and GIF frames into black-backed bitmaps and packs them into hex strings.
' RTF_YL_NEW and RTF_YL_Data call RTF_ZDHH first, because it rebuilds MainForm.Ri1 and TW_GD as
' one wrapped row per index, and both then read them. RTF_YL_Data, Pic_data and Gif_data reset
' PingShu, then call Pli_Data or Pli_Data_Left, which add one per frame. LED_Type "RB" switches
' every color path from 2 to 4 bits per pixel.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

''' <summary>
''' Being a Module, every Public member here is shared program-wide and reachable without
''' qualification, so these fields act as global state between MainForm and the routines below;
''' nothing resets them except the code that writes them.
''' </summary>
Module Module1
    Public FXX_LS As Short
    Public FYY_LS As Short
    Public LED_DQ_LS As Short
    Public Font_Str() As String
    ''' <summary>
    ''' Frame counter: Pli_Data and Pli_Data_Left add one for each frame they pack, and RTF_YL_Data,
    ''' Pic_data and Gif_data set it to 0 first, so after one of those calls it holds the number of
    ''' frames in the returned string.
    ''' </summary>
    Public PingShu As Short
    Public FXPil_D As PictureBox
    Public LED_ID As Integer
    ''' <summary>
    ''' LED_X and LED_Y are set by FindCom_data from the connect string (LED_Y always to 16 there);
    ''' RTF_ZDHH_SL_YL uses LED_X × LED_Y as the size of its canvas.
    ''' </summary>
    Public LED_X As Integer
    Public LED_Y As Integer
    Public Plic As Integer
    ''' <summary>
    ''' Current slot number; RTF_SaveAll passes it to RTF_Save, which adds LED_Page * 5 to form the
    ''' [IDnnn] tag.
    ''' </summary>
    Public LED_No As Integer
    Public LED_FX_No As Short
    ''' <summary>
    ''' Page offset for slot tags: the tag number is slot + LED_Page * 5, so slot 2 on page 3 is
    ''' [ID017].
    ''' </summary>
    Public LED_Page As Integer
    Public PIC_Lines As PictureBox
    Public Win_Hi As Integer
    Public LED_Color As String
    Public RTF_TXT As String
    Public IcomID1 As Image
    ''' <summary>
    ''' Path of the INI file SysText_ini reads captions from; when the path contains "Korean",
    ''' SysText_ini, Font_Data_TXT and Font_FH_CN switch to their alternative font choices.
    ''' </summary>
    Public LanguageFile As String

    'VB.net未打開字串邊框(字串內含space必用)
    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    'VB.net打開字串邊框(字串內使用"space")
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    '要使用 API 函數
    Private Declare Function SendMessageA Lib "USER32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As Boolean, ByVal lp As IntPtr) As Integer
    ''' <summary>
    ''' EM_FORMATRANGE is WM_USER + 57 = &amp;H400 + 57 = &amp;H439 (1081); PrintRTF1 and
    ''' PrintRTF1_New send it to make a RichTextBox draw its text onto a device context.
    ''' </summary>
    Private Const WM_USER As Integer = &H400
    Private Const EM_FORMATRANGE As Integer = (WM_USER + 57)
    ''' <summary>
    ''' RECT, CHARRANGE and FORMATRANGE are copied field by field into unmanaged memory by
    ''' StructureToPtr, so their field order and Integer/IntPtr types must stay as the Win32 layouts
    ''' expect; the rc and rcPage rectangles are measured in twips.
    ''' </summary>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure
    Private Structure CHARRANGE
        Public cpMin As Integer
        Public cpMax As Integer
    End Structure
    ''' <summary>
    ''' hdc is the surface drawn on and hdcTarget the device used for layout; PrintRTF1 sets both to
    ''' the bitmap's device context, and chrg selects the character range, there the whole text.
    ''' </summary>
    Private Structure FORMATRANGE
        Public hdc As IntPtr
        Public hdcTarget As IntPtr
        Public rc As RECT
        Public rcPage As RECT
        Public chrg As CHARRANGE
    End Structure

    Public BanBengV As String = " V1.03"
    ''' <summary>
    ''' Delay_USB_HID waits until this string reaches a length of 128 characters.
    ''' </summary>
    Public HID_HM_Str As String = ""
    ''' <summary>
    ''' Width in pixels of vertically rendered text: RTF_ZDHH_SL_YL stores the width it drew here,
    ''' RTF_YL_NEW and RTF_YL_Data read it to align that bitmap, and RTF_YL_Data sets it to the
    ''' strip width before calling RTF_ZDHH_SL_LX, which uses it as its canvas width.
    ''' </summary>
    Public SL_Longs As Short = 16
    '=================================
    '參變數
    Public WDini_Ture As Boolean = False
    '物件
    Public Font_CoBx As New ToolStripComboBox
    Public WZXX_ZCB_Ture As String = ""
    ''' <summary>
    ''' Color mode: "RB" selects the 4-bit, seven-color paths in Picflash, the color tables and the
    ''' pixel packers; any other value selects the 2-bit red/green/yellow paths.
    ''' </summary>
    Public LED_Type As String = ""
    Public SySpath As String = Application.StartupPath & "\System.ini"
    ''' <summary>
    ''' Per-row sizes written by RTF_ZDHH and the vertical renderers: Width is the row's measured
    ''' pixel width and Height its tallest character; indexes 0 to 600 exist, and rows are only
    ''' overwritten, never cleared, so entries past the last row keep older values.
    ''' </summary>
    Public TW_GD(600) As Size                  '計算最大長
    Public YL_Char As String = ""            '字串資料
    Public TW_Data(300) As String
    Public RTF_YL_Ture As Boolean = False

    Public YL_Ture As Integer = 0          '是否有預覽標誌
    Public YL_FD As Integer = 0

    Public Data_Type As Short = 0           '顯示0.文字 1.動畫   2.照片   3.時間
    Public LED_USB_Ture As Boolean = False
    Public FX_Now As Short = 0
    Public FX_Size(12) As Short
    Public DataRTF_Data As String = ""
    Public strDataS As String = ""
    Public LED_COM_Ture_Ci As Short = 0
    Public LED_COM_GDT_Ture As Boolean = False
    Public DTH_Text_Long As Short = 0
    ''' <summary>
    ''' Port name chosen by FindCom_data, taken from the last "COM" up to the first "(" of the
    ''' connect string.
    ''' </summary>
    Public Com_Nuber As String = "Com0"
    Public SendData_DF_Turn As Boolean = False
    Public SendData_END_Turn(100) As String
    Public Find_Com_ID_data As String = ""
    Public Com_Text_XS As Boolean = False
    Public D_Ppp As Boolean = False
    '===棒色=====
    Public Colorim(10) As Image
    Public Send_ALL_Ture As Boolean = False
    ''' <summary>
    ''' A 352 × 17 bitmap and a Graphics bound to it, both created when the module is first used and
    ''' kept for the life of the program.
    ''' </summary>
    Public Ima1 As New Bitmap(352, 17)
    Public Gr1 As Graphics = Graphics.FromImage(Ima1)  '初始化 Ima1 物件。

    Public On_ini As Boolean = False
    Public Text_Judge As Boolean = False '字串判斷
    Public Timer_Judge As Boolean = False '判斷Timer1號
    ''' <summary>
    ''' Folder of the numbered picture files Picflash loads for Ids 113 and above; the trailing
    ''' backslash lets callers append a file name directly.
    ''' </summary>
    Public Gif_path1 As String = My.Application.Info.DirectoryPath & "\WorkData\Gif\"
    Public DataFile As String = My.Application.Info.DirectoryPath & "\WorkData\Data1.LEDF"

    ''' <summary>
    ''' Waits up to about one second (201 passes of 5 ms) for HID_HM_Str to hold a 128-character
    ''' reply, pumping window messages on each pass so other handlers can run and fill it; setting i
    ''' to 10001 ends the loop at the next check. The return value is never assigned, so callers
    ''' always get 0.
    ''' </summary>
    Public Function Delay_USB_HID() As Short
        Dim i As Short
        For i = 0 To 200
            Threading.Thread.Sleep(5)
            My.Application.DoEvents()
            If HID_HM_Str.Length = 128 Then i = 10001
        Next
    End Function

    ''' <summary>
    ''' Fills MainForm captions from the MENU, CTTEXT and Botext sections of LanguageFile and gives
    ''' every listed control one shared font; MainForm must exist and LanguageFile be set first. The
    ''' size is the FileTool font size passed through CShort, which rounds, so 9.75 pt becomes 10.
    ''' </summary>
    Public Function SysText_ini() As Short
        Dim menuFont As Font
        Dim fontSize As Short = CShort(MainForm.FileTool.Font.Size)
        If InStr(LanguageFile, "Korean") <> 0 Then
            menuFont = New Font("宋体", fontSize)
        Else
            menuFont = New Font("Arial", fontSize)
        End If
        ' A key missing from the file yields whatever IniFile.INIRead returns for it, since the
        ' empty default given here is not forwarded by GetINI.
        MainForm.FileTool.Text = GetINI("MENU", "FILE", "", LanguageFile)
        MainForm.NewFile1.Text = GetINI("MENU", "NEWFILE", "", LanguageFile)
        MainForm.OpenFile1.Text = GetINI("MENU", "OPENFILE", "", LanguageFile)
        MainForm.SaveFile1.Text = GetINI("MENU", "SAVEFILE", "", LanguageFile)
        MainForm.asSaveFile1.Text = GetINI("MENU", "SAVEAS", "", LanguageFile)
        ' Only this Exit item gets "(&E)", which makes E its access key; Exit2 reads the same key
        ' without it.
        MainForm.Exte1.Text = GetINI("MENU", "EXIT", "", LanguageFile) & "(&E)"
        MainForm.SetTool.Text = GetINI("MENU", "SETING", "", LanguageFile)
        MainForm.ToolS2.Text = GetINI("MENU", "MENU0", "", LanguageFile)
        MainForm.STYL1.Text = GetINI("MENU", "MENU1", "", LanguageFile)
        MainForm.ToolT.Text = GetINI("MENU", "TOOL", "", LanguageFile)
        MainForm.SendledTool2.Text = GetINI("MENU", "SENDLED", "", LanguageFile)
        MainForm.LanguageT.Text = GetINI("MENU", "LANGUAGE", "", LanguageFile)
        MainForm.LTOOLS0.Text = GetINI("MENU", "AUTOLANGUAGE", "", LanguageFile)
        MainForm.HelpTool.Text = GetINI("MENU", "HELP", "", LanguageFile)
        MainForm.AboutTool.Text = GetINI("MENU", "ABOUT", "", LanguageFile)
        MainForm.FindLEDTool.Text = GetINI("MENU", "FINDLEDTOOL", "", LanguageFile)
        MainForm.TPage1.ToolTipText = GetINI("MENU", "PAGE1", "", LanguageFile)
        MainForm.TPage2.ToolTipText = GetINI("MENU", "PAGE2", "", LanguageFile)
        MainForm.SendLEDTool.Text = GetINI("MENU", "SENGLEDTOOL", "", LanguageFile)
        MainForm.Exit2.Text = GetINI("MENU", "EXIT", "", LanguageFile)
        MainForm.ToolNew1.Text = GetINI("MENU", "LABEL8", "", LanguageFile)
        MainForm.SetTool1.Text = GetINI("MENU", "LABEL9", "", LanguageFile)
        MainForm.Label10.Text = GetINI("MENU", "LABEL1", "", LanguageFile)
        MainForm.Label11.Text = GetINI("MENU", "LABEL2", "", LanguageFile)
        MainForm.Label13.Text = GetINI("MENU", "LABEL3", "", LanguageFile)
        MainForm.Label14.Text = GetINI("MENU", "LABEL4", "", LanguageFile)
        MainForm.Label15.Text = GetINI("MENU", "LABEL5", "", LanguageFile)
        MainForm.Label1.Text = GetINI("MENU", "LABEL7", "", LanguageFile)
        MainForm.ZktextTool.Text = GetINI("MENU", "STATUS", "", LanguageFile)
        MainForm.WRTF1.Text = GetINI("CTTEXT", "CTRTEXT1", "", LanguageFile)
        MainForm.PICTool1.Text = GetINI("CTTEXT", "CTRTEXT3", "", LanguageFile)
        MainForm.GIFTool.Text = GetINI("CTTEXT", "CTRTEXT4", "", LanguageFile)
        MainForm.S1Tool.Text = GetINI("Botext", "Seep1TEXT", "", LanguageFile)
        MainForm.S2Tool.Text = GetINI("Botext", "Seep2TEXT", "", LanguageFile)
        MainForm.S3Tool.Text = GetINI("Botext", "Seep3TEXT", "", LanguageFile)
        MainForm.S4Tool.Text = GetINI("Botext", "Seep4TEXT", "", LanguageFile)
        MainForm.S5Tool.Text = GetINI("Botext", "Seep5TEXT", "", LanguageFile)
        MainForm.S6Tool.Text = GetINI("Botext", "Seep6TEXT", "", LanguageFile)
        MainForm.F1Tool.Text = GetINI("Botext", "Frame1TEXT", "", LanguageFile)
        MainForm.F2Tool.Text = GetINI("Botext", "Frame2TEXT", "", LanguageFile)
        MainForm.F3Tool.Text = GetINI("Botext", "Frame3TEXT", "", LanguageFile)
        MainForm.F4Tool.Text = GetINI("Botext", "Frame4TEXT", "", LanguageFile)
        MainForm.F5Tool.Text = GetINI("Botext", "Frame5TEXT", "", LanguageFile)
        MainForm.F6Tool.Text = GetINI("Botext", "Frame6TEXT", "", LanguageFile)
        MainForm.F7Tool.Text = GetINI("Botext", "Frame7TEXT", "", LanguageFile)
        MainForm.AT0.Text = GetINI("Botext", "Acton1", "", LanguageFile)
        MainForm.AT1.Text = GetINI("Botext", "Acton2", "", LanguageFile)
        MainForm.AT2.Text = GetINI("Botext", "Acton3", "", LanguageFile)
        MainForm.AT3.Text = GetINI("Botext", "Acton4", "", LanguageFile)
        MainForm.AT4.Text = GetINI("Botext", "Acton5", "", LanguageFile)
        MainForm.AT5.Text = GetINI("Botext", "Acton6", "", LanguageFile)
        MainForm.AT6.Text = GetINI("Botext", "Acton7", "", LanguageFile)
        MainForm.AT7.Text = GetINI("Botext", "Acton8", "", LanguageFile)
        MainForm.AT8.Text = GetINI("Botext", "Acton9", "", LanguageFile)
        MainForm.AT9.Text = GetINI("Botext", "Acton10", "", LanguageFile)
        MainForm.AT10.Text = GetINI("Botext", "Acton11", "", LanguageFile)
        MainForm.AT11.Text = GetINI("Botext", "Acton12", "", LanguageFile)
        MainForm.AT12.Text = GetINI("Botext", "Acton13", "", LanguageFile)
        MainForm.AT13.Text = GetINI("Botext", "Acton14", "", LanguageFile)
        MainForm.AT14.Text = GetINI("Botext", "Acton15", "", LanguageFile)
        MainForm.AT15.Text = GetINI("Botext", "Acton16", "", LanguageFile)
        MainForm.AT16.Text = GetINI("Botext", "Acton17", "", LanguageFile)
        MainForm.AT17.Text = GetINI("Botext", "Acton18", "", LanguageFile)
        MainForm.AT18.Text = GetINI("Botext", "Acton19", "", LanguageFile)
        MainForm.AT19.Text = GetINI("Botext", "Acton20", "", LanguageFile)
        MainForm.YDTool.Text = GetINI("CTTEXT", "CTATEXT4", "", LanguageFile)
        MainForm.ZKTool.Text = GetINI("CTTEXT", "CTATEXT5", "", LanguageFile)
        MainForm.FGTool.Text = GetINI("CTTEXT", "CTATEXT6", "", LanguageFile)
        MainForm.QTTool.Text = GetINI("CTTEXT", "CTATEXT7", "", LanguageFile)
        ' menuFont is one Font object assigned to all these controls, so disposing it through any
        ' one of them would affect the rest.
        MainForm.FileTool.Font = menuFont
        MainForm.NewFile1.Font = menuFont
        MainForm.OpenFile1.Font = menuFont
        MainForm.SaveFile1.Font = menuFont
        MainForm.asSaveFile1.Font = menuFont
        MainForm.Exte1.Font = menuFont
        MainForm.SetTool.Font = menuFont
        MainForm.ToolS2.Font = menuFont
        MainForm.STYL1.Font = menuFont
        MainForm.ToolT.Font = menuFont
        MainForm.SendledTool2.Font = menuFont
        MainForm.LanguageT.Font = menuFont
        MainForm.LTOOLS0.Font = menuFont
        MainForm.HelpTool.Font = menuFont
        MainForm.AboutTool.Font = menuFont
        MainForm.FindLEDTool.Font = menuFont
        MainForm.TPage1.Font = menuFont
        MainForm.TPage2.Font = menuFont
        MainForm.SendLEDTool.Font = menuFont
        MainForm.Exit2.Font = menuFont
        MainForm.ToolNew1.Font = menuFont
        MainForm.SetTool1.Font = menuFont
        MainForm.Label10.Font = menuFont
        MainForm.Label11.Font = menuFont
        MainForm.Label13.Font = menuFont
        MainForm.Label14.Font = menuFont
        MainForm.Label15.Font = menuFont
        MainForm.Label1.Font = menuFont
        MainForm.ZktextTool.Font = menuFont
        MainForm.WRTF1.Font = menuFont
        MainForm.PICTool1.Font = menuFont
        MainForm.GIFTool.Font = menuFont
        MainForm.S1Tool.Font = menuFont
        MainForm.S2Tool.Font = menuFont
        MainForm.S3Tool.Font = menuFont
        MainForm.S4Tool.Font = menuFont
        MainForm.S5Tool.Font = menuFont
        MainForm.S6Tool.Font = menuFont
        MainForm.F1Tool.Font = menuFont
        MainForm.F2Tool.Font = menuFont
        MainForm.F3Tool.Font = menuFont
        MainForm.F4Tool.Font = menuFont
        MainForm.F5Tool.Font = menuFont
        MainForm.F6Tool.Font = menuFont
        MainForm.F7Tool.Font = menuFont
        MainForm.AT0.Font = menuFont
        MainForm.AT1.Font = menuFont
        MainForm.AT2.Font = menuFont
        MainForm.AT3.Font = menuFont
        MainForm.AT4.Font = menuFont
        MainForm.AT5.Font = menuFont
        MainForm.AT6.Font = menuFont
        MainForm.AT7.Font = menuFont
        MainForm.AT8.Font = menuFont
        MainForm.AT9.Font = menuFont
        MainForm.AT10.Font = menuFont
        MainForm.AT11.Font = menuFont
        MainForm.AT12.Font = menuFont
        MainForm.AT13.Font = menuFont
        MainForm.AT14.Font = menuFont
        MainForm.AT15.Font = menuFont
        MainForm.AT16.Font = menuFont
        MainForm.AT17.Font = menuFont
        MainForm.AT18.Font = menuFont
        MainForm.AT19.Font = menuFont
        MainForm.YDTool.Font = menuFont
        MainForm.ZKTool.Font = menuFont
        MainForm.FGTool.Font = menuFont
        MainForm.QTTool.Font = menuFont
    End Function

    ''' <summary>
    ''' Sets the minimum working-set size of the current process to 5 through two separate Process
    ''' objects; the result is never assigned, so it is always 0.
    ''' </summary>
    Public Function ReduceMemory() As Short
        Process.GetCurrentProcess.MinWorkingSet = New IntPtr(5)
        Process.GetCurrentProcess.MinWorkingSet = New IntPtr(5)
    End Function

    ''' <summary>
    ''' lpDefault is not passed on; the result is whatever IniFile.INIRead returns.
    ''' </summary>
    Public Function GetINI(ByVal Section As String, ByVal KeyName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim ini As New IniFile
        Return ini.INIRead(FileName, Section, KeyName)
    End Function

    ''' <summary>
    ''' Writes Value as the value of KeyName in Section.
    ''' </summary>
    Public Function WriteINI(ByVal Section As String, ByVal KeyName As String, ByVal Value As String, ByVal FileName As String) As Long
        Dim ini As New IniFile
        ' INIWrite's outcome is not passed back; the Long result is never assigned and stays 0.
        ini.INIWrite(FileName, Section, KeyName, Value)
    End Function

    ''' <summary>
    ''' Shows Img in Box and then releases the picture it replaces, so that picture's file is no
    ''' longer locked. Img is made before the call, so a load that fails leaves Box as it was.
    ''' </summary>
    Public Sub Pil_Show(ByVal Box As PictureBox, ByVal Img As Image)
        Dim Pil_Old As Image = Box.Image
        Box.Image = Img
        ' The old picture is disposed only after Box.Image points at Img, so the box is never left
        ' showing a disposed image.
        If Pil_Old IsNot Nothing Then Pil_Old.Dispose()
    End Sub

    ''' <summary>
    ''' Shows BMP in one of fifteen MainForm boxes: LED_N picks the row and LED_FX the column.
    ''' Unlike Pil_Show, the image the box held before is not disposed.
    ''' </summary>
    Public Function Pil_Main(ByVal LED_N As Short, ByVal LED_FX As Short, ByVal BMP As Bitmap) As Short
        ' Folds any slot number into 1..5: 7 Mod 5 = 2 picks the Pic2x boxes and 10 Mod 5 = 0
        ' becomes 5. A negative LED_N stays negative and matches no case.
        LED_N = LED_N Mod 5
        Dim pic As PictureBox
        If LED_N = 0 Then LED_N = 5
        pic = Nothing
        Select Case LED_N
            Case 1
                If LED_FX = 1 Then
                    pic = MainForm.Pic11
                ElseIf LED_FX = 2 Then
                    pic = MainForm.Pic12
                ElseIf LED_FX = 3 Then
                    pic = MainForm.Pic13
                End If
            Case 2
                If LED_FX = 1 Then
                    pic = MainForm.Pic21
                ElseIf LED_FX = 2 Then
                    pic = MainForm.Pic22
                ElseIf LED_FX = 3 Then
                    pic = MainForm.Pic23
                End If
            Case 3
                If LED_FX = 1 Then
                    pic = MainForm.Pic31
                ElseIf LED_FX = 2 Then
                    pic = MainForm.Pic32
                ElseIf LED_FX = 3 Then
                    pic = MainForm.Pic33
                End If
            Case 4
                If LED_FX = 1 Then
                    pic = MainForm.Pic41
                ElseIf LED_FX = 2 Then
                    pic = MainForm.Pic42
                ElseIf LED_FX = 3 Then
                    pic = MainForm.Pic43
                End If
            Case 5
                If LED_FX = 1 Then
                    pic = MainForm.Pic51
                ElseIf LED_FX = 2 Then
                    pic = MainForm.Pic52
                ElseIf LED_FX = 3 Then
                    pic = MainForm.Pic53
                End If
        End Select
        ' pic is still Nothing when LED_N or LED_FX matched no case, so LED_FX must be 1, 2 or 3
        ' and LED_N positive for this assignment to succeed.
        pic.Image = BMP
    End Function

    ''' <summary>
    ''' Builds a 16 × 16 black icon that repeats every lit pixel of a source picture in color1, or
    ''' outside "RB" mode in ColPen's three row bands. Ids below 113 come from an image list, higher
    ''' Ids from bitmap files in Gif_path1; PilC picks the second list or the "Tu1" names, so Id 120
    ''' reads Tu120.bmp, or Tu1120.bmp when PilC is True.
    ''' </summary>
    Public Function Picflash(ByVal color1 As Color, ByVal Id As Short, ByVal PilC As Boolean) As Bitmap
        Dim pixel As Color
        Dim gr As Graphics
        Dim x As Integer
        ' source starts as a blank 16 × 16 bitmap, which is what gets scanned when the numbered
        ' file does not exist.
        Dim source As New Bitmap(16, 16)
        Dim y As Integer, argb As Integer
        Dim result As New Bitmap(16, 16)
        gr = Graphics.FromImage(result)
        gr.Clear(Color.Black)
        Dim pen As Pen
        If Not PilC Then
            If Id < 113 Then
                source = MainForm.Ac_f.Images(Id)
            Else
                If Dir(Gif_path1 & "Tu" & Id & ".bmp", FileAttribute.Normal) <> "" Then
                    source = Image.FromFile(Gif_path1 & "Tu" & Id & ".bmp")
                End If
            End If
        Else
            If Id < 113 Then
                source = MainForm.Ac_f1.Images(Id)
            Else
                If Dir(Gif_path1 & "Tu1" & Id & ".bmp", FileAttribute.Normal) <> "" Then
                    source = Image.FromFile(Gif_path1 & "Tu1" & Id & ".bmp")
                End If
            End If
        End If
        pen = New Pen(Color.Red)
        For y = 0 To 15
            For x = 0 To 15
                pixel = source.GetPixel(x, y)
                argb = pixel.ToArgb
                ' -16777216 is the ARGB value of opaque black (&HFF000000 as a signed Integer);
                ' any opaque pixel with some color compares greater, and so does a pixel whose
                ' alpha is below &H80.
                If argb > -16777216 Then
                    ' In "RB" mode the pixel takes color1 as it is; otherwise the row picks the
                    ' band given to ColPen: rows 0-4 use 0, rows 5-9 use 5 and rows 10-15 use 10.
                    If LED_Type = "RB" Then
                        pen = New Pen(color1)
                    ElseIf y >= 0 And y < 5 Then
                        pen = ColPen(color1, 0)
                    ElseIf y >= 5 And y < 10 Then
                        pen = ColPen(color1, 5)
                    Else
                        pen = ColPen(color1, 10)
                    End If
                    pen.DashStyle = DashStyle.Dot
                    pen.Width = 1
                    ' A one-pixel dotted line from (x, y) to (x + 1, y + 1) is how each lit pixel
                    ' is stamped onto the result.
                    gr.DrawLine(pen, x, y, x + 1, y + 1)
                End If
            Next
        Next
        ' A picture read from a file is released; the image lists keep their own.
        If Id >= 113 Then source.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Renders str in font onto an X + 1 by 16 black work bitmap, then copies every lit pixel into
    ''' an X by 16 result using ColPen's row bands of color1; unlike Picflash it never checks
    ''' LED_Type. Any error after the handler is set returns a plain black 15 × 16 bitmap instead,
    ''' so X = 0 ends there because New Bitmap(0, 16) fails.
    ''' </summary>
    Public Function TxeBit1(ByVal X As Short, ByVal font As Font, ByVal str As String, ByVal color1 As Color) As Bitmap
        Dim pixel As Color
        Dim textGr As Graphics, outGr As Graphics, errGr As Graphics
        Dim px As Integer
        Dim textBmp As New Bitmap(X + 1, 16)
        On Error GoTo ErrHandler
        Dim py As Integer
        Dim textPos As Size
        Dim argb As Integer
        Dim pen As Pen
        TxeBit1 = New Bitmap(X, 16)
        textGr = Graphics.FromImage(textBmp)
        outGr = Graphics.FromImage(TxeBit1)
        ' The text is drawn two pixels left of the bitmap edge.
        textPos = New Size(-2, 0)
        textGr.Clear(Color.Black)
        outGr.Clear(Color.Black)
        ' Asc raises an error for an empty str, which sends the call to the fallback bitmap;
        ' otherwise the vertical offset stays 0.
        If Asc(str) > 0 Then
            textPos.Height = 0
        End If
        ' Moves the text up one pixel when str is "y" or when the current selection in
        ' MainForm.PilText is j, g, p or q.
        If str = "y" Or MainForm.PilText.SelectedText = "j" Or MainForm.PilText.SelectedText = "g" Or MainForm.PilText.SelectedText = "p" Or MainForm.PilText.SelectedText = "q" Then
            textPos.Height = -1
        End If
        TextRenderer.DrawText(textGr, str, font, textPos, Color.Red)
        pen = New Pen(Color.Red)
        For py = 0 To 15
            ' px runs to X inclusive; column X exists only in the work bitmap, and a line drawn
            ' from it falls outside the X-wide result and is clipped.
            For px = 0 To X
                pixel = textBmp.GetPixel(px, py)
                argb = pixel.ToArgb
                If argb > -16777216 Then
                    If py >= 0 And py < 5 Then
                        pen = ColPen(color1, 0)
                    ElseIf py >= 5 And py < 10 Then
                        pen = ColPen(color1, 5)
                    Else
                        pen = ColPen(color1, 10)
                    End If
                    pen.DashStyle = DashStyle.Dot
                    pen.Width = 1
                    outGr.DrawLine(pen, px, py, px + 1, py + 1)
                End If
            Next
        Next
        Exit Function
ErrHandler:
        TxeBit1 = New Bitmap(15, 16)
        errGr = Graphics.FromImage(TxeBit1)
        errGr.Clear(Color.Black)
    End Function

    ''' <summary>
    ''' Returns the pen for one row band: Yellow and Lime give that color for every band, each mixed
    ''' entry gives a fixed color per band (Fuchsia: red for y = 0, lime for 5, yellow for 10), and
    ''' any other color, or a band value other than 0, 5 or 10 for a mixed entry, gives red.
    ''' </summary>
    Public Function ColPen(ByVal color As Color, ByVal y As Short) As Pen
        Dim pen As New Pen(Color.Red)
        ' Color equality also compares names, so a color built with Color.FromArgb(255, 255, 0)
        ' does not match Color.Yellow here and falls through to red.
        Select Case color
            Case Color.Yellow
                pen = New Pen(Color.Yellow)
            Case Color.Lime
                pen = New Pen(Color.Lime)
            Case Color.Fuchsia
                Select Case y
                    Case 0
                        pen = New Pen(Color.Red)
                    Case 5
                        pen = New Pen(Color.Lime)
                    Case 10
                        pen = New Pen(Color.Yellow)
                End Select
            Case Color.LightSalmon
                Select Case y
                    Case 0
                        pen = New Pen(Color.Red)
                    Case 5
                        pen = New Pen(Color.Yellow)
                    Case 10
                        pen = New Pen(Color.Lime)
                End Select
            Case Color.OliveDrab
                Select Case y
                    Case 0
                        pen = New Pen(Color.Lime)
                    Case 5
                        pen = New Pen(Color.Yellow)
                    Case 10
                        pen = New Pen(Color.Red)
                End Select
            Case Color.BlueViolet
                Select Case y
                    Case 0
                        pen = New Pen(Color.Lime)
                    Case 5
                        pen = New Pen(Color.Red)
                    Case 10
                        pen = New Pen(Color.Yellow)
                End Select
            Case Color.Blue
                Select Case y
                    Case 0
                        pen = New Pen(Color.Yellow)
                    Case 5
                        pen = New Pen(Color.Lime)
                    Case 10
                        pen = New Pen(Color.Red)
                End Select
            Case Color.Aqua
                Select Case y
                    Case 0
                        pen = New Pen(Color.Yellow)
                    Case 5
                        pen = New Pen(Color.Red)
                    Case 10
                        pen = New Pen(Color.Lime)
                End Select
        End Select
        Return pen
    End Function

    ''' <summary>
    ''' Zero-pads 0..999 to three digits, 7 → "007" and 42 → "042"; any other value gives an empty
    ''' string. Tags built with it, such as "[ID007]", are therefore 7 characters long, which the
    ''' RTF_ routines rely on.
    ''' </summary>
    Public Function Str_3(ByVal ID As Short) As String
        Dim s As String = ""
        If ID < 10 And ID >= 0 Then s = "00" & ID
        If ID < 100 And ID >= 10 Then s = "0" & ID
        If ID < 1000 And ID >= 100 Then s = CStr(ID)
        Return s
    End Function

    ''' <summary>
    ''' Formats Add as eight uppercase hex digits: 255 → "000000FF"; Hex already gives eight digits
    ''' for a negative value, so -1 → "FFFFFFFF" with no padding added.
    ''' </summary>
    Public Function ADD_JS_Str(ByVal Add As Integer) As String
        Dim hexStr As String = Hex(Add)
        Dim zeros As String = ""
        Dim i As Short
        For i = 1 To 8 - hexStr.Length
            zeros &= "0"
        Next
        Return zeros & hexStr
    End Function

    ''' <summary>
    ''' Packs fixed-position decimal fields of Str into hex: characters 3-5, 6-7, 8-10 and 11-12
    ''' become two hex digits each, then "0101", then the two 2-digit numbers that open the [TIM0]
    ''' section, then characters 20-21, then "00". Non-numeric fields read as 0 through Val.
    ''' </summary>
    Public Function FS_Data_Times_New(ByVal Str As String) As String
        Dim result As String
        Dim part As String = ""
        result = ""
        Dim timStr As String
        Dim posX As Short = CShort(Val(Mid(Str, 3, 3)))
        Dim posY As Short
        ' Three-digit fields are clamped: 256 or more is sent as Hex(64) = "40", so "300" and
        ' "064" both give "40", "016" gives "10" and "007" gives "07".
        If posX < 16 Then
            part = "0" & Hex(posX)
        ElseIf posX < 256 Then
            part = Hex(posX)
        Else
            part = Hex(64)
        End If
        result &= part
        posY = CShort(Val(Mid(Str, 6, 2)))
        If posY < 16 Then
            part = "0" & Hex(posY)
        Else
            part = Hex(posY)
        End If
        result &= part
        posX = CShort(Val(Mid(Str, 8, 3)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        ElseIf posX < 256 Then
            part = Hex(posX)
        Else
            part = Hex(64)
        End If
        result &= part
        posY = CShort(Val(Mid(Str, 11, 2)))
        If posY < 16 Then
            part = "0" & Hex(posY)
        Else
            part = Hex(posY)
        End If
        result &= part
        result &= "01"
        result &= "01"
        timStr = ""
        timStr = RTF_Find(Str, "[TIM0]")
        ' These two values are written in decimal behind a "0", not in hex, so 5 gives "05", and
        ' the output stays two characters only for 0 to 9.
        posX = CShort(Val(Mid(timStr, 1, 2)))
        result = result & "0" & posX
        posX = CShort(Val(Mid(timStr, 3, 2)))
        result = result & "0" & posX
        posX = CShort(Val(Mid(Str, 20, 2)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        Else
            part = Hex(posX)
        End If
        result &= part
        result &= "00"
        Return result
    End Function

    ''' <summary>
    ''' Same four position fields as FS_Data_Times_New, then the digit at character 15, PS_s, and
    ''' the fields at characters 16-17, 18-19 and 20-21 as two hex digits each, closed by "00"; with
    ''' every value in range the result is 20 hex characters, and fields 000, 00, 064, 16 open it
    ''' with "00004010".
    ''' </summary>
    Public Function FS_Data_TW_New(ByVal Str As String, ByVal PS_s As Short) As String
        Dim result As String
        Dim part As String = ""
        result = ""
        Dim posX As Short = CShort(Val(Mid(Str, 3, 3)))
        Dim posY As Short
        If posX < 16 Then
            part = "0" & Hex(posX)
        ElseIf posX < 256 Then
            part = Hex(posX)
        Else
            part = Hex(64)
        End If
        result &= part
        posY = CShort(Val(Mid(Str, 6, 2)))
        If posY < 16 Then
            part = "0" & Hex(posY)
        Else
            part = Hex(posY)
        End If
        result &= part
        posX = CShort(Val(Mid(Str, 8, 3)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        ElseIf posX < 256 Then
            part = Hex(posX)
        Else
            part = Hex(64)
        End If
        result &= part
        posY = CShort(Val(Mid(Str, 11, 2)))
        If posY < 16 Then
            part = "0" & Hex(posY)
        Else
            part = Hex(posY)
        End If
        result &= part
        ' Val of one character is 0 to 9, so this yields "00" to "09".
        result = result & "0" & Hex(Val(Mid(Str, 15, 1)))
        ' PS_s stays two hex characters only for 0 to 255.
        If PS_s < 16 Then
            part = "0" & Hex(PS_s)
        Else
            part = Hex(PS_s)
        End If
        result &= part
        posX = CShort(Val(Mid(Str, 16, 2)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        Else
            part = Hex(posX)
        End If
        result &= part
        posX = CShort(Val(Mid(Str, 18, 2)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        Else
            part = Hex(posX)
        End If
        result &= part
        posX = CShort(Val(Mid(Str, 20, 2)))
        If posX < 16 Then
            part = "0" & Hex(posX)
        Else
            part = Hex(posX)
        End If
        result &= part
        result &= "00"
        Return result
    End Function

    ''' <summary>
    ''' Splits the block of slot LED_No1 into the three RTF_FX boxes, without the page offset
    ''' RTF_Load adds. The block is the text between the first and last "[IDnnn]" in RTF1; when the
    ''' tag is missing the three boxes are cleared. RTF1's selection is moved as a side effect.
    ''' </summary>
    Public Function RTF_Load_Send(ByVal LED_No1 As Integer) As Short
        Dim selText As String = ""
        Dim startPos As Long = InStr(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1) & "]")
        Dim endPos As Long = InStrRev(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1) & "]")
        If startPos <> 0 And endPos <> 0 Then
            ' InStr is 1-based and the selection 0-based: startPos + 7 - 1 lands just past the
            ' 7-character opening tag and endPos - startPos - 7 is the content length; for
            ' "[ID001]abc[ID001]", startPos 1 and endPos 11 give start 7 and length 3, selecting
            ' "abc".
            MainForm.RTF1.SelectionStart = startPos + 7 - 1
            MainForm.RTF1.SelectionLength = endPos - startPos - 7
            selText = MainForm.RTF1.SelectedText
            MainForm.RTF_FX1.Text = RTF_Find(selText, "[FX001]")
            MainForm.RTF_FX2.Text = RTF_Find(selText, "[FX002]")
            MainForm.RTF_FX3.Text = RTF_Find(selText, "[FX003]")
        Else
            MainForm.RTF_FX1.Text = ""
            MainForm.RTF_FX2.Text = ""
            MainForm.RTF_FX3.Text = ""
        End If
    End Function

    ''' <summary>
    ''' Same as RTF_Load_Send, but the tag number is LED_No1 + LED_Page * 5, so slot 2 on page 3
    ''' reads block [ID017].
    ''' </summary>
    Public Function RTF_Load(ByVal LED_No1 As Integer) As Short
        Dim selText As String = ""
        Dim startPos As Long = InStr(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        Dim endPos As Long = InStrRev(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        If startPos <> 0 And endPos <> 0 Then
            MainForm.RTF1.SelectionStart = startPos + 7 - 1
            MainForm.RTF1.SelectionLength = endPos - startPos - 7
            selText = MainForm.RTF1.SelectedText
            MainForm.RTF_FX1.Text = RTF_Find(selText, "[FX001]")
            MainForm.RTF_FX2.Text = RTF_Find(selText, "[FX002]")
            MainForm.RTF_FX3.Text = RTF_Find(selText, "[FX003]")
        Else
            MainForm.RTF_FX1.Text = ""
            MainForm.RTF_FX2.Text = ""
            MainForm.RTF_FX3.Text = ""
        End If
    End Function

    Public Function RTF_SaveAll() As Short
        ' Each box is wrapped in its own [FX00n] tag pair, as RTF_Find expects when the block is
        ' loaded again; DataRTF_Data must be set before RTF_Save runs, because RTF_Save writes
        ' that field.
        DataRTF_Data = "[FX001]" & MainForm.RTF_FX1.Text & "[FX001][FX002]" & MainForm.RTF_FX2.Text & "[FX002][FX003]" & MainForm.RTF_FX3.Text & "[FX003]"
        RTF_Save(LED_No)
    End Function

    ''' <summary>
    ''' Replaces the text between the first and last occurrence of Cha in RTF1 with Da; when Cha is
    ''' absent it writes Cha &amp; Da &amp; Cha through a selection placed at the start of the text.
    ''' Cha may be any length, unlike the fixed 7-character [ID] tags.
    ''' </summary>
    Public Function RTF_Save_Char(ByVal Cha As String, ByVal Da As String) As Integer
        Dim lenCha As Integer
        Dim startPos As Long = InStr(MainForm.RTF1.Text, Cha)
        Dim endPos As Long = InStrRev(MainForm.RTF1.Text, Cha)
        lenCha = Cha.Length
        If startPos <> 0 And endPos <> 0 Then
            MainForm.RTF1.SelectionStart = startPos + lenCha - 1
            MainForm.RTF1.SelectionLength = endPos - startPos - lenCha
            MainForm.RTF1.SelectedText = Da
        Else
            MainForm.RTF1.SelectionStart = 0
            MainForm.RTF1.SelectedText = Cha & Da & Cha
        End If
    End Function

    ''' <summary>
    ''' Writes DataRTF_Data as the content of block [IDnnn] for LED_No1 + LED_Page * 5, replacing
    ''' what lies between its tags; a missing block is appended, because a selection starting at
    ''' TextLength has nothing to replace.
    ''' </summary>
    Public Function RTF_Save(ByVal LED_No1 As Integer) As Integer
        Dim startPos As Long = InStr(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        Dim endPos As Long = InStrRev(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        If startPos <> 0 And endPos <> 0 Then
            MainForm.RTF1.SelectionStart = startPos + 7 - 1
            MainForm.RTF1.SelectionLength = endPos - startPos - 7
            MainForm.RTF1.SelectedText = DataRTF_Data
        Else
            MainForm.RTF1.SelectionStart = MainForm.RTF1.TextLength
            MainForm.RTF1.SelectedText = "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]" & DataRTF_Data & "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]"
        End If
    End Function

    ''' <summary>
    ''' Writes the program text of RTF as an RTF file, as RTF.SaveFile(Path) does on Windows. Mono's
    ''' RTF writer leaves some "}" unescaped after a "{", which breaks the text RTF kept between
    ''' [TWR] tags when the file is opened again.
    ''' </summary>
    Public Sub RTF_SaveFile(ByVal RTF As RichTextBox, ByVal Path As String)
        ' The header declares a single Arial font, so the saved file carries only RTF.Text, not
        ' the box's own fonts or colors.
        Dim Data As New System.Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 ")
        For Each Ch As Char In RTF.Text
            ' Backslash and braces are RTF control characters and are escaped so they read back as
            ' text.
            If Ch = "\"c Or Ch = "{"c Or Ch = "}"c Then
                Data.Append("\" & Ch)
            ElseIf Ch = vbLf Then
                ' RichTextBox text separates lines with LF; each becomes \par, and the CR of any
                ' CRLF is dropped below.
                Data.Append("\par" & vbCrLf)
            ElseIf AscW(Ch) > 127 Then
                Data.Append("\u" & AscW(Ch) & "?")
            ElseIf Ch <> vbCr Then
                Data.Append(Ch)
            End If
        Next
        System.IO.File.WriteAllText(Path, Data.Append("}").ToString())
    End Sub

    ''' <summary>
    ''' Removes the whole block including both tags: start startPos - 1, length endPos - startPos +
    ''' 7, so "[ID001]abc[ID001]" (startPos 1, endPos 11) removes all 17 characters. Nothing changes
    ''' when the tag is absent.
    ''' </summary>
    Public Function RTF_Del(ByVal LED_No1 As Integer) As Integer
        Dim startPos As Long = InStr(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        Dim endPos As Long = InStrRev(MainForm.RTF1.Text, "[ID" & Str_3(LED_No1 + LED_Page * 5) & "]")
        If startPos <> 0 And endPos <> 0 Then
            MainForm.RTF1.SelectionStart = startPos - 1
            MainForm.RTF1.SelectionLength = endPos - startPos + 7
            MainForm.RTF1.SelectedText = ""
        End If
    End Function

    ''' <summary>
    ''' Returns the text between the first and last occurrence of ZTStr: ("[FX001]hi[FX001]",
    ''' "[FX001]") takes Mid from 8 for 2, giving "hi"; an absent ZTStr gives "". A tag that occurs
    ''' only once gives Mid a negative length, so tags must come in pairs.
    ''' </summary>
    Public Function RTF_Find(ByVal RTF2 As String, ByVal ZTStr As String) As String
        Dim lenTag As Integer
        Dim result As String = ""
        Dim startPos As Long = InStr(RTF2, ZTStr)
        Dim endPos As Long = InStrRev(RTF2, ZTStr)
        lenTag = ZTStr.Length
        If startPos <> 0 And endPos <> 0 Then result = Mid(RTF2, startPos + lenTag, endPos - startPos - lenTag)
        Return result
    End Function

    ''' <summary>
    ''' Cuts the span from the first Zy through the end of the last Zy out of Strin; Replace removes
    ''' every copy of that span, not only the first. When Zy is absent the result is an empty
    ''' string, not Strin.
    ''' </summary>
    Public Function RTF_Del_ZY(ByVal Strin As String, ByVal Zy As String) As String
        Dim lenTag As Integer
        Dim result As String = ""
        Dim startPos As Integer = InStr(Strin, Zy)
        Dim endPos As Integer = InStrRev(Strin, Zy)
        lenTag = Zy.Length
        If startPos <> 0 And endPos <> 0 Then
            result = Replace(Strin, Mid(Strin, startPos, endPos - startPos + lenTag), "")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reads an uppercase hex string as an Integer: i counts the power of 16 down while
    ''' Chars(Length - i - 1) walks the digits left to right, so "1F" gives 1 × 16 + 15 = 31.
    ''' Lowercase letters and other characters count as 0; 16 ^ i is a Double, converted back on
    ''' assignment.
    ''' </summary>
    Public Function HexToDec(ByVal value As String) As Integer
        Dim i As Integer
        Dim result As Integer = 0
        For i = value.Length - 1 To 0 Step -1
            Dim digit As Integer = 0
            Select Case value.Chars(value.Length - i - 1)
                Case "0"c To "9"c
                    digit = Val(value.Chars(value.Length - i - 1))
                Case "A"c
                    digit = 10
                Case "B"c
                    digit = 11
                Case "C"c
                    digit = 12
                Case "D"c
                    digit = 13
                Case "E"c
                    digit = 14
                Case "F"c
                    digit = 15
            End Select
            result = result + digit * 16 ^ i
        Next
        Return result
    End Function

    ''' <summary>
    ''' Turns a hex string into bytes, two characters each ("0A0B" → 10, 11), reopens ComSP1 and
    ''' writes only when there are exactly 13 bytes, i.e. 26 hex characters. Returns "Com" when no
    ''' step failed and "" when any raised an error, an odd-length string included, since its last
    ''' pair overruns the array.
    ''' </summary>
    Public Function PcomFS(ByVal Hexsj1 As String) As String
        On Error GoTo ErrHandler
        Dim bytes() As Byte
        Dim i As Integer
        PcomFS = "Com"
        On Error GoTo ErrHandler
        ReDim bytes(Len(Hexsj1) \ 2 - 1)
        For i = 1 To Len(Hexsj1) Step 2
            bytes((i - 1) / 2) = Val("&H" & Mid(Hexsj1, i, 2))
        Next
        ' Closing first and reopening after a 5 ms pause makes the write start on a freshly opened
        ' port, also when COM_Ture has just opened it.
        If MainForm.ComSP1.IsOpen Then
            MainForm.ComSP1.Close()
        End If
        Threading.Thread.Sleep(5)
        My.Application.DoEvents()
        MainForm.ComSP1.Open()
        If bytes.Length = 13 Then
            MainForm.ComSP1.Write(bytes, 0, bytes.Length)
        End If
        Exit Function
ErrHandler:
        PcomFS = ""
    End Function

    ''' <summary>
    ''' Probes every serial port and returns the first name for which LED_COM_Ture_Ci is nonzero
    ''' after the probe, or "" when none answers or no ports exist. Jindu1 is shown only when
    ''' LED_COM_GDT_Ture is set; its Maximum is the port count, so Value i + 1 reaches it on the
    ''' last port.
    ''' </summary>
    Public Function LED_Find_Com() As String
        Dim portName As String
        Dim found As String = ""
        portName = ""
        Dim lastIdx As Short
        Dim i As Integer
        If LED_COM_GDT_Ture Then
            MainForm.Jindu1.Visible = True
        Else
            MainForm.Jindu1.Visible = False
        End If
        Threading.Thread.Sleep(100)
        My.Application.DoEvents()
        MainForm.Jindu1.Minimum = 0
        MainForm.Jindu1.Maximum = My.Computer.Ports.SerialPortNames.Count
        ' Reset once before the loop; a port counts as found as soon as this is nonzero after a
        ' send and the following message pumping.
        LED_COM_Ture_Ci = 0
        lastIdx = My.Computer.Ports.SerialPortNames.Count - 1
        For i = 0 To lastIdx
            strDataS = ""
            portName = My.Computer.Ports.SerialPortNames(i)
            MainForm.ComSP1.PortName = portName
            MainForm.Jindu1.Value = i + 1
            ' COM_Ture returns False when the port opened, so only ports that open get the 13-byte
            ' probe; ports that fail to open are skipped.
            If Not COM_Ture() Then
                ' Only a send that PcomFS reports as successful is followed by the 100 ms wait
                ' with message pumping.
                If PcomFS("80480000000000000000004880") <> "" Then
                    Threading.Thread.Sleep(100)
                    My.Application.DoEvents()
                End If
                If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
                If LED_COM_Ture_Ci <> 0 Then
                    found = portName
                    ' Setting i past lastIdx ends the For loop after the first port that answered.
                    i = lastIdx + 1
                End If
            End If
        Next
        MainForm.Jindu1.Visible = False
        If MainForm.ComSP1.IsOpen Then MainForm.ComSP1.Close()
        Return found
    End Function

    ''' <summary>
    ''' Tries to open ComSP1 on its current PortName: returns False and leaves the port open when
    ''' Open succeeds, True when it raised any error.
    ''' </summary>
    Public Function COM_Ture() As Boolean
        On Error GoTo ErrHandler
        COM_Ture = False
        MainForm.ComSP1.Open()
        Exit Function
ErrHandler:
        COM_Ture = True
    End Function

    ''' <summary>
    ''' Parses a connect string: the text from the last "COM" to the first "(" goes to ComTool1 and
    ''' Com_Nuber, everything before the first "-" is shown as the type, LED_Y becomes 16, and the
    ''' text between the first "(" and first ")" is returned. The string needs "-", "COM", "(" and
    ''' ")" in that order, or a Mid call gets a negative length.
    ''' </summary>
    Public Function FindCom_data(ByVal comstr As String) As String
        Dim comPos As Short, parenPos As Short
        Dim result As String
        Dim dashPos As Short = InStr(comstr, "-")
        comPos = InStrRev(comstr, "COM")
        parenPos = InStr(comstr, "(")
        MainForm.ComTool1.Image = MainForm.SysI.Images(0)
        MainForm.ComTool1.Text = Mid(comstr, comPos, parenPos - comPos)
        Com_Nuber = Mid(comstr, comPos, parenPos - comPos)
        MainForm.Type1.Text = " Type:" & Mid(comstr, 1, dashPos - 1)
        result = Mid(comstr, 2, dashPos - 2)
        LED_Y = 16
        ' result holds comstr characters 2 to dashPos - 1, so reading it from its third character
        ' for dashPos - 5 characters takes comstr characters 4 through dashPos - 2; with "-" at
        ' position 8, that is characters 4 to 6.
        LED_X = CInt(Mid(result, 3, dashPos - 5))
        Dim closePos As Short = InStr(comstr, ")")
        Find_Com_ID_data = comstr
        result = Mid(comstr, parenPos + 1, closePos - parenPos - 1)
        Return result
    End Function

    ''' <summary>
    ''' Maps a stored color index to a color. In "RB" mode 0 is Silver, 1 White, then Red, Lime,
    ''' Yellow, Blue, Fuchsia, Cyan for 2-7, others White; otherwise 0-8 are Yellow, Red, Lime,
    ''' Blue, LightSalmon, OliveDrab, Aqua, Fuchsia, BlueViolet, others Yellow. Color_FH_NEW maps
    ''' these colors back to the same indexes.
    ''' </summary>
    Public Function Color_Data_TXT_JM(ByVal yu As Short) As Color
        Dim col As Color
        If LED_Type = "RB" Then
            col = Color.White
            Select Case yu
                Case 0
                    col = Color.Silver
                Case 1
                    col = Color.White
                Case 2
                    col = Color.Red
                Case 3
                    col = Color.Lime
                Case 4
                    col = Color.Yellow
                Case 5
                    col = Color.Blue
                Case 6
                    col = Color.Fuchsia
                Case 7
                    col = Color.Cyan
            End Select
        Else
            col = Color.Yellow
            Select Case yu
                Case 0
                    col = Color.Yellow
                Case 1
                    col = Color.Red
                Case 2
                    col = Color.Lime
                Case 3
                    col = Color.Blue
                Case 4
                    col = Color.LightSalmon
                Case 5
                    col = Color.OliveDrab
                Case 6
                    col = Color.Aqua
                Case 7
                    col = Color.Fuchsia
                Case 8
                    col = Color.BlueViolet
            End Select
        End If
        Return col
    End Function

    ''' <summary>
    ''' Same table as Color_Data_TXT_JM outside "RB" mode; in "RB" mode it has no Silver, so each
    ''' color sits one index lower (Red is 1 here but 2 there) and Color_FH_NEW's "RB" indexes do
    ''' not match it.
    ''' </summary>
    Public Function Color_Data_TXT_TWD(ByVal yu As Short) As Color
        Dim col As Color
        If LED_Type = "RB" Then
            col = Color.White
            Select Case yu
                Case 0
                    col = Color.White
                Case 1
                    col = Color.Red
                Case 2
                    col = Color.Lime
                Case 3
                    col = Color.Yellow
                Case 4
                    col = Color.Blue
                Case 5
                    col = Color.Fuchsia
                Case 6
                    col = Color.Cyan
            End Select
        Else
            col = Color.Yellow
            Select Case yu
                Case 0
                    col = Color.Yellow
                Case 1
                    col = Color.Red
                Case 2
                    col = Color.Lime
                Case 3
                    col = Color.Blue
                Case 4
                    col = Color.LightSalmon
                Case 5
                    col = Color.OliveDrab
                Case 6
                    col = Color.Aqua
                Case 7
                    col = Color.Fuchsia
                Case 8
                    col = Color.BlueViolet
            End Select
        End If
        Return col
    End Function

    ''' <summary>
    ''' Inverse of Color_Data_TXT_JM. In "RB" mode near colors match too: all channels at 195 or
    ''' more give 1 (White), 185-194 give 0 (Silver is 192), and otherwise a channel counts as on at
    ''' 128 or more, so (200, 30, 40) gives 2 like Red. Outside "RB" only the named colors
    ''' themselves match. Unmatched colors give 0.
    ''' </summary>
    Public Function Color_FH_NEW(ByVal CL As Color) As Short
        Dim idx As Short = 0
        If LED_Type = "RB" Then
            If CL.R >= 195 And CL.G >= 195 And CL.B >= 195 Then
                idx = 1
            ElseIf CL.R >= 185 And CL.G >= 185 And CL.B >= 185 Then
                idx = 0
            ElseIf CL.R >= 128 And CL.G < 128 And CL.B < 128 Then
                idx = 2
            ElseIf CL.R < 128 And CL.G >= 128 And CL.B < 128 Then
                idx = 3
            ElseIf CL.R >= 128 And CL.G >= 128 And CL.B < 128 Then
                idx = 4
            ElseIf CL.R < 128 And CL.G < 128 And CL.B >= 128 Then
                idx = 5
            ElseIf CL.R >= 128 And CL.G < 128 And CL.B >= 128 Then
                idx = 6
            ElseIf CL.R < 128 And CL.G >= 128 And CL.B >= 128 Then
                idx = 7
            End If
        Else
            If CL = Color.Yellow Then
                idx = 0
            ElseIf CL = Color.Red Then
                idx = 1
            ElseIf CL = Color.Lime Then
                idx = 2
            ElseIf CL = Color.Blue Then
                idx = 3
            ElseIf CL = Color.LightSalmon Then
                idx = 4
            ElseIf CL = Color.OliveDrab Then
                idx = 5
            ElseIf CL = Color.Aqua Then
                idx = 6
            ElseIf CL = Color.Fuchsia Then
                idx = 7
            ElseIf CL = Color.BlueViolet Then
                idx = 8
            End If
        End If
        Return idx
    End Function

    ''' <summary>
    ''' Maps a size code to a font; an unknown code gives Arial 12. The Korean table also accepts
    ''' "16X16B" and "16X16C" and uses Arial 10 for "16X16" where the other table uses 12; every
    ''' other code maps the same in both.
    ''' </summary>
    Public Function Font_Data_TXT(ByVal FT As String) As Font
        Dim fnt As New Font("Arial", 12)
        If InStr(LanguageFile, "Korean") <> 0 Then
            Select Case FT
                Case "12X12"
                    fnt = New Font("Arial", 9)
                Case "16X16"
                    fnt = New Font("Arial", 10)
                Case "16X16B"
                    fnt = New Font("Arial", 11)
                Case "16X16C"
                    fnt = New Font("Arial", 12)
                Case "24X24"
                    fnt = New Font("Arial", 18)
                Case "32X32"
                    fnt = New Font("Arial", 24)
                Case "6X8"
                    fnt = New Font("MS Shell Dlg 2", 8)
                Case "7X8"
                    fnt = New Font("Arial", 8)
                Case "7X8B"
                    fnt = New Font("Arial Black", 8)
                Case "6X12"
                    fnt = New Font("Arial", 9)
                Case "12A"
                    fnt = New Font("Arial Black", 9)
                Case "12T"
                    fnt = New Font("Times New Roman", 9)
                Case "8X16"
                    fnt = New Font("BatangChe", 12)
                Case "8X16B"
                    fnt = New Font("Arial Black", 12)
                Case "16A"
                    fnt = New Font("Arial", 12)
                Case "16T"
                    fnt = New Font("Times New Roman", 12)
                Case "12X24"
                    fnt = New Font("BatangChe", 18)
                Case "24A"
                    fnt = New Font("Arial", 18)
                Case "24T"
                    fnt = New Font("Times New Roman", 18)
                Case "16X32"
                    fnt = New Font("BatangChe", 24)
                Case "16X32B"
                    fnt = New Font("Arial Black", 24)
                Case "32A"
                    fnt = New Font("Arial", 24)
                Case "32T"
                    fnt = New Font("Times New Roman", 24)
            End Select
        Else
            Select Case FT
                Case "12X12"
                    fnt = New Font("Arial", 9)
                Case "16X16"
                    fnt = New Font("Arial", 12)
                Case "24X24"
                    fnt = New Font("Arial", 18)
                Case "32X32"
                    fnt = New Font("Arial", 24)
                Case "6X8"
                    fnt = New Font("MS Shell Dlg 2", 8)
                Case "7X8"
                    fnt = New Font("Arial", 8)
                Case "7X8B"
                    fnt = New Font("Arial Black", 8)
                Case "6X12"
                    fnt = New Font("Arial", 9)
                Case "12A"
                    fnt = New Font("Arial Black", 9)
                Case "12T"
                    fnt = New Font("Times New Roman", 9)
                Case "8X16"
                    fnt = New Font("BatangChe", 12)
                Case "8X16B"
                    fnt = New Font("Arial Black", 12)
                Case "16A"
                    fnt = New Font("Arial", 12)
                Case "16T"
                    fnt = New Font("Times New Roman", 12)
                Case "12X24"
                    fnt = New Font("BatangChe", 18)
                Case "24A"
                    fnt = New Font("Arial", 18)
                Case "24T"
                    fnt = New Font("Times New Roman", 18)
                Case "16X32"
                    fnt = New Font("BatangChe", 24)
                Case "16X32B"
                    fnt = New Font("Arial Black", 24)
                Case "32A"
                    fnt = New Font("Arial", 24)
                Case "32T"
                    fnt = New Font("Times New Roman", 24)
            End Select
        End If
        Return fnt
    End Function

    ''' <summary>
    ''' Index of a code in a four-entry list: with a "Korean" LanguageFile the list is 12X12, 16X16,
    ''' 16X16B, 16X16C, otherwise 12X12, 16X16, 24X24, 32X32. Unknown codes give 0, the same as
    ''' 12X12.
    ''' </summary>
    Public Function Font_FH_CN(ByVal FT As String) As Short
        Dim idx As Short = 0
        If InStr(LanguageFile, "Korean") <> 0 Then
            If FT = "12X12" Then
                idx = 0
            ElseIf FT = "16X16" Then
                idx = 1
            ElseIf FT = "16X16B" Then
                idx = 2
            ElseIf FT = "16X16C" Then
                idx = 3
            End If
        Else
            If FT = "12X12" Then
                idx = 0
            ElseIf FT = "16X16" Then
                idx = 1
            ElseIf FT = "24X24" Then
                idx = 2
            ElseIf FT = "32X32" Then
                idx = 3
            End If
        End If
        Return idx
    End Function

    ''' <summary>
    ''' Index 0-16 of a code in the second list; 12X12 shares index 3 with 6X12, 16X16 shares 6 with
    ''' 8X16, 24X24 shares 10 with 12X24 and 32X32 shares 13 with 16X32, and unknown codes give 0
    ''' like 6X8.
    ''' </summary>
    Public Function Font_FH_EN(ByVal FT As String) As Short
        Dim idx As Short = 0
        If FT = "6X8" Then
            idx = 0
        ElseIf FT = "7X8" Then
            idx = 1
        ElseIf FT = "7X8B" Then
            idx = 2
        ElseIf FT = "6X12" Or FT = "12X12" Then
            idx = 3
        ElseIf FT = "12A" Then
            idx = 4
        ElseIf FT = "12T" Then
            idx = 5
        ElseIf FT = "8X16" Or FT = "16X16" Then
            idx = 6
        ElseIf FT = "8X16B" Then
            idx = 7
        ElseIf FT = "16A" Then
            idx = 8
        ElseIf FT = "16T" Then
            idx = 9
        ElseIf FT = "12X24" Or FT = "24X24" Then
            idx = 10
        ElseIf FT = "24A" Then
            idx = 11
        ElseIf FT = "24T" Then
            idx = 12
        ElseIf FT = "16X32" Or FT = "32X32" Then
            idx = 13
        ElseIf FT = "16X32B" Then
            idx = 14
        ElseIf FT = "32A" Then
            idx = 15
        ElseIf FT = "32T" Then
            idx = 16
        End If
        Return idx
    End Function

    ''' <summary>
    ''' Expands each hex digit to four bits after uppercasing, so "a5" → "10100101"; characters that
    ''' are not hex digits add nothing, so "g1" → "0001".
    ''' </summary>
    Public Function HEX_to_BIN(ByVal Hex As String) As String
        Dim bits As String = ""
        Hex = UCase(Hex)
        Dim i As Long
        For i = 1 To Len(Hex)
            Select Case Mid(Hex, i, 1)
                Case "0"
                    bits &= "0000"
                Case "1"
                    bits &= "0001"
                Case "2"
                    bits &= "0010"
                Case "3"
                    bits &= "0011"
                Case "4"
                    bits &= "0100"
                Case "5"
                    bits &= "0101"
                Case "6"
                    bits &= "0110"
                Case "7"
                    bits &= "0111"
                Case "8"
                    bits &= "1000"
                Case "9"
                    bits &= "1001"
                Case "A"
                    bits &= "1010"
                Case "B"
                    bits &= "1011"
                Case "C"
                    bits &= "1100"
                Case "D"
                    bits &= "1101"
                Case "E"
                    bits &= "1110"
                Case "F"
                    bits &= "1111"
            End Select
        Next
        Return bits
    End Function

    ''' <summary>
    ''' Draws RTF1's text as a strip of characters each turned a quarter turn by Rotate270FlipNone,
    ''' on a canvas SL_Longs wide and LED_Y tall; RTF_YL_Data sets SL_Longs to the strip width
    ''' first. Reading one selected character at a time keeps each character's own font and color. A
    ''' line break records the row in TW_GD, appends a break to MainForm.Ri1, and restarts drawing
    ''' at x = 0.
    ''' </summary>
    Public Function RTF_ZDHH_SL_LX(ByVal RTF1 As RichTextBox, ByVal XP1 As Short, ByVal YP1 As Short) As Bitmap
        Dim charH As Short
        Dim ch As String
        Dim sizeD As Size, sizeDC As Size
        Dim posX As Short
        Dim fnt As Font
        Dim gr As Graphics, measureGr As Graphics
        Dim i As Short, maxH As Short, lineNo As Short
        Dim result As New Bitmap(SL_Longs, LED_Y)
        gr = Graphics.FromImage(result)
        Dim measureBmp As New Bitmap(64, 32)
        measureGr = Graphics.FromImage(measureBmp)
        ch = ""
        posX = 0
        lineNo = 0
        maxH = 0
        Dim charBmp As Bitmap
        Dim charGr As Graphics
        For i = 0 To RTF1.TextLength - 1
            RTF1.SelectionStart = i
            RTF1.SelectionLength = 1
            ch = RTF1.SelectedText
            fnt = RTF1.SelectionFont
            ' TextRenderer pads every measurement, so one character's width is taken as the width
            ' of "D" & ch minus that of "D", for example 19 − 11 = 8 pixels.
            sizeD = TextRenderer.MeasureText(measureGr, "D", fnt)
            sizeDC = TextRenderer.MeasureText(measureGr, "D" & ch, fnt)
            If ch = "" OrElse Asc(ch) = 10 Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If charH > maxH Then maxH = charH
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = posX
                maxH = 0
                posX = 0
                lineNo = lineNo + 1
            Else
                ' The character bitmap is its net width wide and the line height tall; the quarter
                ' turn swaps those, so the next character goes sizeDC.Height pixels further right.
                charBmp = New Bitmap(sizeDC.Width - sizeD.Width, sizeDC.Height)
                charGr = Graphics.FromImage(charBmp)
                charGr.Clear(Color.Black)
                TextRenderer.DrawText(charGr, ch, fnt, New Point(XP1 - 2, YP1), RTF1.SelectionColor)
                charBmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                gr.DrawImage(charBmp, posX, 0)
                posX = posX + sizeDC.Height
            End If
        Next
        RTF_ZDHH_SL_LX = result
        measureGr.Dispose()
        gr.Dispose()
    End Function

    ''' <summary>
    ''' Same vertical rendering as RTF_ZDHH_SL_LX, but on an LED_X × LED_Y canvas, and it stores the
    ''' final x position in SL_Longs: three characters of height 12 leave 36, which RTF_YL_NEW
    ''' centers in 64 columns at (64 − 36) \ 2 = 14. After a line break that value covers only the
    ''' characters since the break.
    ''' </summary>
    Public Function RTF_ZDHH_SL_YL(ByVal RTF1 As RichTextBox, ByVal XP1 As Short, ByVal YP1 As Short) As Bitmap
        Dim charH As Short
        Dim ch As String
        Dim sizeD As Size, sizeDC As Size
        Dim posX As Short
        Dim fnt As Font
        Dim gr As Graphics, measureGr As Graphics
        Dim i As Short, maxH As Short, lineNo As Short
        Dim result As New Bitmap(LED_X, LED_Y)
        gr = Graphics.FromImage(result)
        Dim measureBmp As New Bitmap(64, 32)
        measureGr = Graphics.FromImage(measureBmp)
        ch = ""
        posX = 0
        lineNo = 0
        maxH = 0
        Dim charBmp As Bitmap
        Dim charGr As Graphics
        For i = 0 To RTF1.TextLength - 1
            RTF1.SelectionStart = i
            RTF1.SelectionLength = 1
            ch = RTF1.SelectedText
            fnt = RTF1.SelectionFont
            sizeD = TextRenderer.MeasureText(measureGr, "D", fnt)
            sizeDC = TextRenderer.MeasureText(measureGr, "D" & ch, fnt)
            If ch = "" OrElse Asc(ch) = 10 Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If charH > maxH Then maxH = charH
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = posX
                maxH = 0
                posX = 0
                lineNo = lineNo + 1
            Else
                charBmp = New Bitmap(sizeDC.Width - sizeD.Width, sizeDC.Height)
                charGr = Graphics.FromImage(charBmp)
                charGr.Clear(Color.Black)
                TextRenderer.DrawText(charGr, ch, fnt, New Point(XP1 - 2, YP1), RTF1.SelectionColor)
                charBmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                gr.DrawImage(charBmp, posX, 0)
                posX = posX + sizeDC.Height
            End If
        Next
        SL_Longs = posX
        RTF_ZDHH_SL_YL = result
        measureGr.Dispose()
        gr.Dispose()
    End Function

    ''' <summary>
    ''' Makes the RichTextBox draw all its text, with its own formatting, onto a bitmap of the
    ''' control's size filled with its BackColor, by sending EM_FORMATRANGE with the bitmap's device
    ''' context.
    ''' </summary>
    Public Function PrintRTF1(ByVal RTB As RichTextBox) As Bitmap
        Dim bmp As New Bitmap(RTB.Width, RTB.Height)
        Dim fr As FORMATRANGE
        Dim gr As Graphics = Graphics.FromImage(bmp)
        gr.Clear(RTB.BackColor)
        bmp.SetResolution(gr.DpiX, gr.DpiY)
        fr.chrg.cpMin = 0
        fr.chrg.cpMax = RTB.TextLength
        fr.hdc = gr.GetHdc
        fr.hdcTarget = fr.hdc
        fr.rc.Left = 0
        fr.rc.Top = 0
        ' The layout rectangle is in twips, 1440 per inch: 100 pixels at 96 dpi give 100 × 1440 \
        ' 96 = 1500.
        fr.rc.Right = bmp.Width * 1440 \ bmp.HorizontalResolution
        fr.rc.Bottom = bmp.Height * 1440 \ bmp.VerticalResolution
        fr.rcPage = fr.rc
        ' The message takes a pointer, so the structure is copied into memory from AllocCoTaskMem
        ' and freed as soon as SendMessage returns.
        Dim lParam As IntPtr = AllocCoTaskMem(SizeOf(fr))
        StructureToPtr(fr, lParam, False)
        ' wParam True makes the control render, not only measure.
        SendMessageA(RTB.Handle, EM_FORMATRANGE, True, lParam)
        FreeCoTaskMem(lParam)
        ' GetHdc locks the Graphics, so the handle is released before the Graphics is disposed and
        ' the bitmap is returned.
        gr.ReleaseHdc(fr.hdc)
        gr.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' Same rendering as PrintRTF1, but onto an X × Y bitmap cleared to black whatever the box's
    ''' BackColor.
    ''' </summary>
    Public Function PrintRTF1_New(ByVal RTB As RichTextBox, ByVal X As Short, ByVal Y As Short) As Bitmap
        Dim bmp As New Bitmap(X, Y)
        Dim fr As FORMATRANGE
        Dim gr As Graphics = Graphics.FromImage(bmp)
        gr.Clear(Color.Black)
        bmp.SetResolution(gr.DpiX, gr.DpiY)
        fr.chrg.cpMin = 0
        fr.chrg.cpMax = RTB.TextLength
        fr.hdc = gr.GetHdc
        fr.hdcTarget = fr.hdc
        fr.rc.Left = 0
        fr.rc.Top = 0
        fr.rc.Right = bmp.Width * 1440 \ bmp.HorizontalResolution
        fr.rc.Bottom = bmp.Height * 1440 \ bmp.VerticalResolution
        fr.rcPage = fr.rc
        Dim lParam As IntPtr = AllocCoTaskMem(SizeOf(fr))
        StructureToPtr(fr, lParam, False)
        SendMessageA(RTB.Handle, EM_FORMATRANGE, True, lParam)
        FreeCoTaskMem(lParam)
        gr.ReleaseHdc(fr.hdc)
        gr.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' Wraps RTF1 to rows at most X pixels wide by copying it into MainForm.Ri1 one formatted
    ''' character at a time and inserting a break where a row fills up or the source has a line
    ''' feed; TW_GD(n) gets row n's width and tallest character, so Ri1.Lines and TW_GD line up by
    ''' index. Returns X when the text ended on a closed row, after removing that trailing break,
    ''' otherwise 0.
    ''' </summary>
    Public Function RTF_ZDHH(ByVal RTF1 As RichTextBox, ByVal X As Short) As Short
        Dim result As Short
        ' Clearing Ri1 first keeps its line numbers aligned with the TW_GD rows written below.
        MainForm.Ri1.Text = ""
        Dim ch As String
        Dim sizeD As Size, sizeDC As Size
        Dim charW As Short, lineW As Short
        Dim fnt As Font
        Dim gr As Graphics
        Dim i As Short, charH As Short, maxH As Short, lineNo As Short
        Dim measureBmp As New Bitmap(64, 32)
        gr = Graphics.FromImage(measureBmp)
        ch = ""
        charW = 0
        lineW = 0
        lineNo = 0
        maxH = 0
        For i = 0 To RTF1.TextLength - 1
            RTF1.SelectionStart = i
            RTF1.SelectionLength = 1
            ch = RTF1.SelectedText
            fnt = RTF1.SelectionFont
            sizeD = TextRenderer.MeasureText(gr, "D", fnt)
            sizeDC = TextRenderer.MeasureText(gr, "D" & ch, fnt)
            ' With X = 16, widths 6, 6, 6 give rows 12 and 6 wide, the third character moving down
            ' because 18 > 16; widths 8, 8 reach exactly 16, so the row closes after the second
            ' character and lineW ends at 0.
            charW = sizeDC.Width - sizeD.Width
            lineW = lineW + charW
            charH = sizeD.Height
            ' A line feed, or an empty selection, closes the row without copying the character;
            ' Ri1 gets a line break instead.
            If ch = "" OrElse Asc(ch) = 10 Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If charH > maxH Then maxH = charH
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = lineW
                maxH = 0
                lineW = 0
                lineNo = lineNo + 1
            ElseIf lineW = X Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                ' Dropping a "\par" that sits just before the final brace keeps each pasted
                ' one-character RTF from adding a line of its own to Ri1.
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf.Replace("\par" & vbLf & "}", "}")
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                If charH > maxH Then maxH = charH
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = lineW
                maxH = 0
                lineW = 0
                lineNo = lineNo + 1
            ElseIf lineW < X Then
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf.Replace("\par" & vbLf & "}", "}")
            Else
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedText = vbCrLf
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength
                MainForm.Ri1.SelectionLength = 1
                MainForm.Ri1.SelectedRtf = RTF1.SelectedRtf.Replace("\par" & vbLf & "}", "}")
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = lineW - charW
                maxH = 0
                lineNo = lineNo + 1
                lineW = charW
            End If
            If charH > maxH Then maxH = charH
        Next
        gr.Dispose()
        If RTF1.TextLength <> 0 Then
            If lineW = 0 Then
                result = X
                ' When the text ended on a closed row the final break is deleted: two characters
                ' if Ri1.Text ends with CR LF, otherwise the last character.
                MainForm.Ri1.SelectionStart = MainForm.Ri1.TextLength - If(MainForm.Ri1.Text.EndsWith(vbCrLf), 2, 1)
                MainForm.Ri1.SelectionLength = 2
                MainForm.Ri1.SelectedText = ""
            Else
                TW_GD(lineNo).Height = maxH
                TW_GD(lineNo).Width = lineW
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Counts how many rows just before row i fit in FYY pixels, adding TW_GD heights backwards
    ''' from i - 1. With heights 8, 8, 8 and i = 3, FYY 16 is met exactly after two rows and gives
    ''' 2, while FYY 12 is passed at the second row and gives 1. Setting k to -2 ends the loop, so k
    ''' is -1 afterwards only if every row fit, which gives i.
    ''' </summary>
    Public Function RTF_HSS(ByVal i As Short, ByVal FYY As Short) As Short
        Dim k As Short
        Dim lines As Short = 0
        Dim total As Short = 0
        For k = i - 1 To 0 Step -1
            total = total + TW_GD(k).Height
            If total = FYY Then
                lines = i - k
                k = -2
            ElseIf total > FYY Then
                lines = i - k - 1
                k = -2
            End If
        Next
        If k = -1 Then lines = i
        Return lines
    End Function

    ''' <summary>
    ''' Forward counterpart of RTF_HSS: how many rows from row 0 fit in FYY. Heights 8, 8, 8 with i
    ''' = 3 give 2 for FYY 16 (exact), 1 for FYY 12 and 3 for FYY 30.
    ''' </summary>
    Public Function RTF_HSD(ByVal i As Short, ByVal FYY As Short) As Short
        Dim k As Short
        Dim lines As Short = 0
        Dim total As Short = 0
        For k = 0 To i - 1
            total = total + TW_GD(k).Height
            If total = FYY Then
                lines = k + 1
                k = i
            ElseIf total > FYY Then
                lines = k
                k = i
            End If
        Next
        ' The loop leaves k at i only when no line overflowed, and then all i lines fit. A first
        ' line taller than FYY still gets one row.
        If k = i Then lines = i
        If lines = 0 Then lines = 1
        Return lines
    End Function

    ''' <summary>
    ''' Draws a preview of the first screen of the text into an FXX × FYY black bitmap. After
    ''' RTF_ZDHH wraps the text into MainForm.Ri1 and TW_GD, each row is copied back into a
    ''' RichTextBox and rendered by PrintRTF1 or, with SL = 1, by the vertical renderer. DSH = 0
    ''' shows only the first row; otherwise rows are stacked while they fit. DQ 1 centers, 2
    ''' right-aligns, anything else left-aligns.
    ''' </summary>
    Public Function RTF_YL_NEW(ByVal rtf1 As String, ByVal DQ As Short, ByVal DSH As Short, ByVal FXX As Short, ByVal FYY As Short, ByVal XX1 As Short, ByVal YY1 As Short, ByVal SL As Short) As Bitmap
        Dim lineSize As Size
        Dim lineGr As Graphics, outGr As Graphics
        Dim lineCount As Integer, charIdx As Integer
        Dim lineBmp As Bitmap, outBmp As Bitmap
        Dim srcBox As RichTextBox
        srcBox = New RichTextBox
        Dim lineBox As New RichTextBox
        lineBox.BackColor = Color.Black
        ' lineBox is 4 pixels larger than the area, and PrintRTF1 renders at the box's size, so
        ' each row bitmap is FXX + 4 by FYY + 4 before it is drawn into place.
        lineBox.Height = FYY + 4
        lineBox.Width = FXX + 4
        srcBox.Rtf = rtf1
        lineBmp = New Bitmap(FXX, FYY)
        lineGr = Graphics.FromImage(lineBmp)
        outBmp = New Bitmap(FXX, FYY)
        outGr = Graphics.FromImage(outBmp)
        outGr.Clear(Color.Black)
        RTF_ZDHH(srcBox, FXX)
        lineCount = MainForm.Ri1.Lines.Length
        Dim posX As Short = 0
        Dim posY As Short = 0
        lineSize.Height = 0
        Dim rowH As Short, rows As Short, offsetY As Short, row As Short
        If DSH = 0 Then
            If SL = 1 Then
                If lineCount <> 0 Then
                    ' lineCount is reused here as the index of row 0.
                    lineCount = 0
                    charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineCount)
                    MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineCount).Length)
                    lineBox.Rtf = MainForm.Ri1.SelectedRtf
                    lineBmp = RTF_ZDHH_SL_YL(lineBox, XX1, YY1)
                    lineSize = TW_GD(lineCount)
                End If
                If DQ = 1 Then
                    ' Alignment uses SL_Longs, the width RTF_ZDHH_SL_YL just stored: FXX 64 and
                    ' SL_Longs 36 give 14 centered and 28 right-aligned.
                    posX = (FXX - SL_Longs) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - SL_Longs
                Else
                    posX = 0
                End If
                outGr.DrawImage(lineBmp, posX, 0)
            Else
                If lineCount <> 0 Then
                    lineCount = 0
                    charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineCount)
                    MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineCount).Length)
                    lineBox.Rtf = MainForm.Ri1.SelectedRtf
                    lineBmp = PrintRTF1(lineBox)
                    lineSize = TW_GD(lineCount)
                End If
                If DQ = 1 Then
                    ' FXX 64 and a row 40 wide give posX 12 centered or 24 right-aligned, then
                    ' shifted by XX1; posY centers the row height in FYY and adds YY1.
                    posX = (FXX - lineSize.Width) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - lineSize.Width
                Else
                    posX = 0
                End If
                posX = posX + XX1
                posY = YY1 + (FYY - lineSize.Height) \ 2
                outGr.DrawImage(lineBmp, posX, posY)
            End If
        Else
            If lineCount = 1 Then
                lineCount = 0
                charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineCount)
                MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineCount).Length)
                lineBox.Rtf = MainForm.Ri1.SelectedRtf
                lineBmp = PrintRTF1(lineBox)
                lineSize = TW_GD(lineCount)
                If DQ = 1 Then
                    posX = (FXX - lineSize.Width) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - lineSize.Width
                Else
                    posX = 0
                End If
                posX = posX + XX1
                posY = YY1 + (FYY - lineSize.Height) \ 2
                outGr.DrawImage(lineBmp, posX, posY)
            ElseIf lineCount > 1 Then
                ' Exactly two lines always split FYY in half; more lines ask RTF_HSD how many fit.
                ' Each row is centered in a slot FYY \ rows tall, and offsetY steps one slot at a
                ' time, since Height + (rowH − Height) equals rowH.
                rowH = 0
                If lineCount <> 2 Then
                    rows = RTF_HSD(lineCount, FYY)
                Else
                    rows = 2
                End If
                rowH = FYY \ rows
                offsetY = 0
                charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(0)
                MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(0).Length)
                lineBox.Rtf = MainForm.Ri1.SelectedRtf
                lineSize = TW_GD(0)
                If DQ = 1 Then
                    posX = (FXX - lineSize.Width) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - lineSize.Width
                Else
                    posX = 0
                End If
                posX = posX + XX1
                posY = YY1 + (rowH - lineSize.Height) \ 2
                ' Each row is drawn into lineBmp, and lineBmp is then copied onto the output at
                ' the slot's offset.
                lineGr.DrawImage(PrintRTF1(lineBox), posX, posY)
                outGr.DrawImage(lineBmp, 0, 0)
                offsetY = lineSize.Height + (rowH - lineSize.Height)
                For row = 1 To lineCount - 1
                    lineGr.Clear(Color.Black)
                    charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(row)
                    MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(row).Length)
                    lineBox.Rtf = MainForm.Ri1.SelectedRtf
                    lineSize = TW_GD(row)
                    If DQ = 1 Then
                        posX = (FXX - lineSize.Width) \ 2
                    ElseIf DQ = 2 Then
                        posX = FXX - lineSize.Width
                    Else
                        posX = 0
                    End If
                    posX = posX + XX1
                    posY = YY1 + (rowH - lineSize.Height) \ 2
                    lineGr.DrawImage(PrintRTF1(lineBox), posX, posY)
                    outGr.DrawImage(lineBmp, 0, offsetY)
                    offsetY = offsetY + (lineSize.Height + (rowH - lineSize.Height))
                    ' With three or more lines drawing stops once the next slot would reach FYY:
                    ' for FYY 16 and three 8-pixel rows, rows 0 and 1 fill the preview and row 2
                    ' is not drawn. Setting row to lineCount ends the For loop.
                    If lineCount <> 2 Then
                        If offsetY + TW_GD(row).Height >= FYY Then row = lineCount
                    End If
                Next
            End If
        End If
        RTF_YL_NEW = outBmp
        srcBox.Dispose()
        lineBox.Dispose()
        outGr.Dispose()
        lineGr.Dispose()
    End Function

    ''' <summary>
    ''' Packs the LED_X × LED_Y top-left area of im1 row by row into hex. In "RB" mode each pixel is
    ''' a 4-bit code, two per byte, left pixel in the high nibble: red 2, green 4, yellow 6, blue 8,
    ''' magenta 10, cyan 12, white 14, else 0, so red then blue give "28". Otherwise each pixel is 2
    ''' bits, four per byte (red 1, green 2, yellow 3), so red, green, yellow, black give "6C".
    ''' </summary>
    Public Function Pli_Data(ByVal im1 As Bitmap, ByVal LED_X As Short, ByVal LED_Y As Short) As String
        Dim pixel As Color
        Dim result As String
        Dim x As Integer, y As Integer
        Dim bt As Byte = 0
        result = ""
        Dim hexByte As String
        If LED_Type = "RB" Then
            For y = 0 To LED_Y - 1
                For x = 0 To LED_X - 1
                    pixel = im1.GetPixel(x, y)
                    ' Shifting the Byte drops the bits that move out, so only the pixels since the
                    ' last written byte remain in it.
                    bt <<= 4
                    ' White is tested first because a white pixel also passes the yellow, magenta
                    ' and cyan tests further down.
                    If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 Then
                        bt = bt Or 14
                    ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 And pixel.B < 60 Then
                        bt = bt Or 2
                    ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 And pixel.B < 60 Then
                        bt = bt Or 4
                    ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B < 60 Then
                        bt = bt Or 6
                    ElseIf pixel.B <= 256 And pixel.B >= 158 And pixel.G < 60 And pixel.R < 60 Then
                        bt = bt Or 8
                    ElseIf pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.G < 60 Then
                        bt = bt Or 10
                    ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.R < 60 Then
                        bt = bt Or 12
                    End If
                    ' A byte is written after every second pixel: a 64 × 16 area gives 32 bytes
                    ' per row, 1024 hex characters in all. bt is not cleared at the end of a row,
                    ' so rows start on a fresh byte only when LED_X is even.
                    If (x + 1) Mod 2 = 0 Then
                        If bt < 16 Then
                            hexByte = "0" & Hex(bt)
                        Else
                            hexByte = Hex(bt)
                        End If
                        result &= hexByte
                        bt = 0
                    End If
                Next
            Next
        Else
            For y = 0 To LED_Y - 1
                For x = 0 To LED_X - 1
                    pixel = im1.GetPixel(x, y)
                    bt <<= 2
                    If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 Then
                        bt = bt Or 3
                    ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 Then
                        bt = bt Or 2
                    ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 Then
                        bt = bt Or 1
                    End If
                    ' A byte is written after every fourth pixel: a 64 × 16 area gives 16 bytes
                    ' per row, 512 hex characters in all; rows start on a fresh byte only when
                    ' LED_X is a multiple of 4.
                    If (x + 1) Mod 4 = 0 And x <> 0 Then
                        If bt < 16 Then
                            hexByte = "0" & Hex(bt)
                        Else
                            hexByte = Hex(bt)
                        End If
                        result &= hexByte
                        bt = 0
                    End If
                Next
            Next
        End If
        PingShu = PingShu + 1
        Return result
    End Function

    ''' <summary>
    ''' Cuts im1 into frames FXX pixels wide, left to right, and packs each the way Pli_Data does,
    ''' adding one to PingShu per frame. In "RB" mode the codes differ from Pli_Data: red 8, green
    ''' 4, blue 2, with mixes as their sums (yellow 12, magenta 10, cyan 6, white 14).
    ''' </summary>
    Public Function Pli_Data_Left(ByVal im1 As Bitmap, ByVal LED_X As Short, ByVal LED_Y As Short, ByVal FXX As Short) As String
        Dim pixel As Color
        Dim block As String
        Dim x As Integer, y As Integer
        Dim bt As Byte = 0
        Dim hexByte As String
        Dim result As String = ""
        Dim k As Integer
        If LED_Type = "RB" Then
            ' For LED_X 100 and FXX 64 this loop packs one full frame (columns 0-63) and leaves k
            ' at 1, the index of the partial frame handled below.
            For k = 0 To LED_X \ FXX - 1
                bt = 0
                block = ""
                For y = 0 To LED_Y - 1
                    For x = 0 To FXX - 1
                        pixel = im1.GetPixel(x + k * FXX, y)
                        bt <<= 4
                        If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 Then
                            bt = bt Or 14
                        ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 And pixel.B < 60 Then
                            bt = bt Or 8
                        ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 And pixel.B < 60 Then
                            bt = bt Or 4
                        ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B < 60 Then
                            bt = bt Or 12
                        ElseIf pixel.B <= 256 And pixel.B >= 158 And pixel.G < 60 And pixel.R < 60 Then
                            bt = bt Or 2
                        ElseIf pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.G < 60 Then
                            bt = bt Or 10
                        ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.R < 60 Then
                            bt = bt Or 6
                        End If
                        If (x + 1) Mod 2 = 0 Then
                            If bt < 16 Then
                                hexByte = "0" & Hex(bt)
                            Else
                                hexByte = Hex(bt)
                            End If
                            block &= hexByte
                            bt = 0
                        End If
                    Next
                Next
                PingShu = PingShu + 1
                result &= block
            Next
            ' The remainder becomes one more frame FXX columns wide, padded with black past LED_X:
            ' here columns 64-99 plus 28 black ones, so PingShu grows by 2 in all. When LED_X is
            ' below FXX, k is 0 and this is the only frame.
            If LED_X Mod FXX <> 0 Then
                block = ""
                For y = 0 To LED_Y - 1
                    For x = 0 To FXX - 1
                        If k * FXX + x < LED_X Then
                            pixel = im1.GetPixel(x + k * FXX, y)
                        Else
                            pixel = Color.Black
                        End If
                        bt <<= 4
                        If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 Then
                            bt = bt Or 14
                        ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 And pixel.B < 60 Then
                            bt = bt Or 8
                        ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 And pixel.B < 60 Then
                            bt = bt Or 4
                        ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 And pixel.B < 60 Then
                            bt = bt Or 12
                        ElseIf pixel.B <= 256 And pixel.B >= 158 And pixel.G < 60 And pixel.R < 60 Then
                            bt = bt Or 2
                        ElseIf pixel.R <= 256 And pixel.R >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.G < 60 Then
                            bt = bt Or 10
                        ElseIf pixel.G <= 256 And pixel.G >= 132 And pixel.B <= 256 And pixel.B >= 132 And pixel.R < 60 Then
                            bt = bt Or 6
                        End If
                        If (x + 1) Mod 2 = 0 Then
                            If bt < 16 Then
                                hexByte = "0" & Hex(bt)
                            Else
                                hexByte = Hex(bt)
                            End If
                            block &= hexByte
                            bt = 0
                        End If
                    Next
                Next
                PingShu = PingShu + 1
                result &= block
            End If
        Else
            ' Same split in the 2-bit mode, with the same codes as Pli_Data.
            For k = 0 To LED_X \ FXX - 1
                bt = 0
                block = ""
                For y = 0 To LED_Y - 1
                    For x = 0 To FXX - 1
                        pixel = im1.GetPixel(x + k * FXX, y)
                        bt <<= 2
                        If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 Then
                            bt = bt Or 3
                        ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 Then
                            bt = bt Or 2
                        ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 Then
                            bt = bt Or 1
                        End If
                        If (x + 1) Mod 4 = 0 And x <> 0 Then
                            If bt < 16 Then
                                hexByte = "0" & Hex(bt)
                            Else
                                hexByte = Hex(bt)
                            End If
                            block &= hexByte
                            bt = 0
                        End If
                    Next
                Next
                PingShu = PingShu + 1
                result &= block
            Next
            If LED_X Mod FXX <> 0 Then
                block = ""
                For y = 0 To LED_Y - 1
                    For x = 0 To FXX - 1
                        If k * FXX + x < LED_X Then
                            pixel = im1.GetPixel(x + k * FXX, y)
                        Else
                            pixel = Color.Black
                        End If
                        bt <<= 2
                        If pixel.G <= 256 And pixel.G >= 132 And pixel.R <= 256 And pixel.R >= 132 Then
                            bt = bt Or 3
                        ElseIf pixel.G <= 256 And pixel.G >= 158 And pixel.R < 60 Then
                            bt = bt Or 2
                        ElseIf pixel.R <= 256 And pixel.R >= 158 And pixel.G < 60 Then
                            bt = bt Or 1
                        End If
                        If (x + 1) Mod 4 = 0 And x <> 0 Then
                            If bt < 16 Then
                                hexByte = "0" & Hex(bt)
                            Else
                                hexByte = Hex(bt)
                            End If
                            block &= hexByte
                            bt = 0
                        End If
                    Next
                Next
                PingShu = PingShu + 1
                result &= block
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Produces the hex data for a text item and counts its frames in PingShu. After RTF_ZDHH wraps
    ''' the text to FXX: DSH = 0 with DZ other than 2 or 30 sends one frame per row; DZ 2 or 30 lays
    ''' the text out as one strip that Pli_Data_Left cuts into FXX-wide frames; DSH not 0 stacks
    ''' rows as RTF_YL_NEW does, starting a new frame when the next slot would reach FYY.
    ''' </summary>
    Public Function RTF_YL_Data(ByVal rtf1 As String, ByVal DQ As Short, ByVal DSH As Short, ByVal FXX As Short, ByVal FYY As Short, ByVal XX1 As Short, ByVal YY1 As Short, ByVal DZ As Short, ByVal SL As Short) As String
        Dim lineSize As Size
        Dim lineGr As Graphics, outGr As Graphics
        Dim lineCount As Integer, charIdx As Integer
        Dim lineBmp As Bitmap, outBmp As Bitmap
        Dim srcBox As RichTextBox
        Dim result As String = ""
        PingShu = 0
        srcBox = New RichTextBox
        Dim lineBox As New RichTextBox
        lineBox.BackColor = Color.Black
        lineBox.Height = FYY + 4
        lineBox.Width = FXX + 4
        srcBox.Rtf = rtf1
        lineBmp = New Bitmap(FXX, FYY)
        lineGr = Graphics.FromImage(lineBmp)
        outBmp = New Bitmap(FXX, FYY)
        outGr = Graphics.FromImage(outBmp)
        outGr.Clear(Color.Black)
        RTF_ZDHH(srcBox, FXX)
        lineCount = MainForm.Ri1.Lines.Length
        Dim posX As Short = 0
        Dim posY As Short = 0
        lineSize.Height = 0
        Dim lineNo As Integer, lineNo2 As Integer
        Dim totalW As Short
        Dim widthNo As Integer
        Dim scrollGr As Graphics
        Dim scrollBmp As Bitmap
        Dim scrollGr2 As Graphics
        Dim scrollBmp2 As Bitmap
        Dim rowH As Short, rows As Short, offsetY As Short, row As Short
        If DSH = 0 Then
            ' Each row gets its own frame: outBmp is cleared, the row is placed as in RTF_YL_NEW,
            ' and the frame is packed at FXX × FYY.
            If DZ <> 2 And DZ <> 30 Then
                If SL = 1 Then
                    For lineNo = 0 To lineCount - 1
                        outGr.Clear(Color.Black)
                        charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineNo)
                        MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineNo).Length)
                        lineBox.Rtf = MainForm.Ri1.SelectedRtf
                        lineBmp = RTF_ZDHH_SL_YL(lineBox, XX1, YY1)
                        lineSize = TW_GD(lineNo)
                        If DQ = 1 Then
                            posX = (FXX - SL_Longs) \ 2
                        ElseIf DQ = 2 Then
                            posX = FXX - SL_Longs
                        Else
                            posX = 0
                        End If
                        outGr.DrawImage(lineBmp, posX, 0)
                        result &= Pli_Data(outBmp, FXX, FYY)
                    Next
                Else
                    For lineNo2 = 0 To lineCount - 1
                        outGr.Clear(Color.Black)
                        charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineNo2)
                        MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineNo2).Length)
                        lineBox.Rtf = MainForm.Ri1.SelectedRtf
                        lineBmp = PrintRTF1(lineBox)
                        lineSize = TW_GD(lineNo2)
                        If DQ = 1 Then
                            posX = (FXX - lineSize.Width) \ 2
                        ElseIf DQ = 2 Then
                            posX = FXX - lineSize.Width
                        Else
                            posX = 0
                        End If
                        posX = posX + XX1
                        posY = YY1 + (FYY - lineSize.Height) \ 2
                        outGr.DrawImage(lineBmp, posX, posY)
                        result &= Pli_Data(outBmp, FXX, FYY)
                    Next
                End If
            Else
                ' Strip width is the sum of all row widths, at least FXX: rows 40 and 30 wide with
                ' FXX 64 give 70, sent as one full frame plus one padded frame; a single 20-pixel
                ' row gives 64 and one frame.
                totalW = 0
                For widthNo = 0 To lineCount - 1
                    lineSize = TW_GD(widthNo)
                    totalW = totalW + lineSize.Width
                Next
                If totalW < FXX Then totalW = FXX
                lineBox.BackColor = Color.Black
                ' After the loop lineSize is the last row's size, so the strip box takes that
                ' row's height.
                lineBox.Height = lineSize.Height + 4
                lineBox.Width = totalW + 4
                ' The strip is rendered from the original rtf1, not from the wrapped rows in Ri1,
                ' in a box wide enough to hold it on one line.
                lineBox.Rtf = rtf1
                If SL = 1 Then
                    ' RTF_ZDHH_SL_LX takes its canvas width from SL_Longs, so it is set to the
                    ' strip width first.
                    SL_Longs = totalW
                    lineBmp = RTF_ZDHH_SL_LX(lineBox, XX1, YY1)
                    scrollBmp = New Bitmap(totalW, FYY)
                    scrollGr = Graphics.FromImage(scrollBmp)
                    scrollGr.DrawImage(lineBmp, 0, 0)
                    result = Pli_Data_Left(scrollBmp, totalW, FYY, FXX)
                Else
                    lineBmp = PrintRTF1(lineBox)
                    scrollBmp2 = New Bitmap(totalW, FYY)
                    scrollGr2 = Graphics.FromImage(scrollBmp2)
                    posX = XX1
                    posY = YY1 + (FYY - lineSize.Height) \ 2
                    scrollGr2.DrawImage(lineBmp, posX, posY)
                    result = Pli_Data_Left(scrollBmp2, totalW, FYY, FXX)
                End If
            End If
        Else
            ' A single row is drawn once, centered in FYY, and packed as one frame.
            If lineCount = 1 Then
                lineCount = 0
                charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(lineCount)
                MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(lineCount).Length)
                lineBox.Rtf = MainForm.Ri1.SelectedRtf
                lineBmp = PrintRTF1(lineBox)
                lineSize = TW_GD(lineCount)
                If DQ = 1 Then
                    posX = (FXX - lineSize.Width) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - lineSize.Width
                Else
                    posX = 0
                End If
                posX = posX + XX1
                posY = YY1 + (FYY - lineSize.Height) \ 2
                outGr.DrawImage(lineBmp, posX, posY)
                result &= Pli_Data(outBmp, FXX, FYY)
            ElseIf lineCount > 1 Then
                rowH = 0
                If lineCount <> 2 Then
                    rows = RTF_HSD(lineCount, FYY)
                Else
                    rows = 2
                End If
                rowH = FYY \ rows
                offsetY = 0
                charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(0)
                MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(0).Length)
                lineBox.Rtf = MainForm.Ri1.SelectedRtf
                lineSize = TW_GD(0)
                If DQ = 1 Then
                    posX = (FXX - lineSize.Width) \ 2
                ElseIf DQ = 2 Then
                    posX = FXX - lineSize.Width
                Else
                    posX = 0
                End If
                posX = posX + XX1
                posY = YY1 + (rowH - lineSize.Height) \ 2
                lineGr.DrawImage(PrintRTF1(lineBox), posX, posY)
                outGr.DrawImage(lineBmp, 0, 0)
                offsetY = lineSize.Height + (rowH - lineSize.Height)
                For row = 1 To lineCount - 1
                    lineGr.Clear(Color.Black)
                    charIdx = MainForm.Ri1.GetFirstCharIndexFromLine(row)
                    MainForm.Ri1.Select(charIdx, MainForm.Ri1.Lines(row).Length)
                    lineBox.Rtf = MainForm.Ri1.SelectedRtf
                    lineSize = TW_GD(row)
                    If DQ = 1 Then
                        posX = (FXX - lineSize.Width) \ 2
                    ElseIf DQ = 2 Then
                        posX = FXX - lineSize.Width
                    Else
                        posX = 0
                    End If
                    posX = posX + XX1
                    posY = YY1 + (rowH - lineSize.Height) \ 2
                    lineGr.DrawImage(PrintRTF1(lineBox), posX, posY)
                    outGr.DrawImage(lineBmp, 0, offsetY)
                    offsetY = offsetY + (lineSize.Height + (rowH - lineSize.Height))
                    ' With FYY 16 and three 8-pixel rows, rows 0 and 1 fill a frame that is packed
                    ' when offsetY + 8 ≥ 16; row 2 starts a new frame at offset 0 and is packed
                    ' the same way, leaving offsetY 0, so the last check below adds nothing. Two
                    ' lines never flush here and are packed together below.
                    If lineCount <> 2 Then
                        If offsetY + TW_GD(row).Height >= FYY Then
                            result &= Pli_Data(outBmp, FXX, FYY)
                            offsetY = 0
                            outGr.Clear(Color.Black)
                        End If
                    End If
                Next
                ' Packs the last, partly filled frame.
                If offsetY <> 0 Then result &= Pli_Data(outBmp, FXX, FYY)
            End If
        End If
        srcBox.Dispose()
        lineBox.Dispose()
        outGr.Dispose()
        lineGr.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Encodes one character as its zero-based position in the table below in two hex digits: the
    ''' first character gives "00", the seventeenth "10"; a character not in the table gives "FF". A
    ''' character listed twice maps to its first position.
    ''' </summary>
    Public Function Char_TXT(ByVal Chr As String) As String
        Dim chars As String = "¢€£¥ß÷₩°¿ÀÁĂÂÃÄÅĄÆĆČÇŒĎÐÞÈÉÊËĚĖĘĞÌÍÎÏĮĹĽŁŃŇÑÒÓÔÕÖØŔŘŚŠȘŤȚÙÚŮÛÜŰŪŲŴÝŶŸŹŻŽàáăâãäåąæćčçœďðþèéêëěėęğìíîïįĺľłńňñòóôõöøŕřśšșťțùúůûüűūųŵýŷÿźżžž"
        Dim idx As Short = InStr(chars, Chr)
        If idx <> 0 Then
            idx = idx - 1
            If idx < 16 Then
                Return "0" & Hex(idx)
            Else
                Return Hex(idx)
            End If
        Else
            Return "FF"
        End If
    End Function

    ''' <summary>
    ''' Packs the still pictures of an item. Width is the field at characters 8-10 minus the one at
    ''' 3-5, height the field at 11-12 minus the one at 6-7, so 000, 00, 064, 16 give 64 × 16; the
    ''' count comes from characters 43-44. Each path between [PICXn] tags is drawn top-left on a
    ''' black canvas two pixels larger and packed as one frame; missing files are skipped, so
    ''' PingShu counts only frames sent.
    ''' </summary>
    Public Function Pic_data(ByVal RTF As String) As String
        Dim picW As Short = CShort(Val(Mid(RTF, 8, 3)) - Val(Mid(RTF, 3, 3)))
        Dim picH As Short = CShort(Val(Mid(RTF, 11, 2)) - Val(Mid(RTF, 6, 2)))
        PingShu = 0
        Dim gr As Graphics
        Dim bmp As New Bitmap(picW + 2, picH + 2)
        gr = Graphics.FromImage(bmp)
        Dim result As String = ""
        Dim i As Integer
        Dim picPath As String
        For i = 0 To Val(Mid(RTF, 43, 2)) - 1
            gr.Clear(Color.Black)
            picPath = RTF_Find(RTF, "[PICX" & i & "]")
            If Dir(picPath, FileAttribute.Normal) <> "" Then
                ' Using disposes the loaded picture after drawing, so the file is not left locked.
                Using pic As Image = Image.FromFile(picPath)
                    gr.DrawImage(pic, 0, 0)
                End Using
                result &= Pli_Data(bmp, picW, picH)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Packs every frame of the GIF whose path sits between [GIF] tags, at the size Pic_data
    ''' computes. Frames smaller than the area are centered, so a GIF 32 pixels wide on 64 columns
    ''' starts at x 16; larger frames start at 0 and are cut off by the canvas. A missing file gives
    ''' an empty string and no frames.
    ''' </summary>
    Public Function Gif_data(ByVal RTF As String) As String
        Dim picW As Short = CShort(Val(Mid(RTF, 8, 3)) - Val(Mid(RTF, 3, 3)))
        Dim picH As Short = CShort(Val(Mid(RTF, 11, 2)) - Val(Mid(RTF, 6, 2)))
        PingShu = 0
        Dim result As String
        Dim gr As Graphics
        Dim bmp As New Bitmap(picW + 2, picH + 2)
        gr = Graphics.FromImage(bmp)
        result = ""
        Dim offX As Short, offY As Short
        Dim gifPath As String = RTF_Find(RTF, "[GIF]")
        offX = 0
        offY = 0
        Dim gif As Bitmap
        Dim frameCount As Integer
        Dim dimension As FrameDimension
        Dim dims() As Guid
        Dim frame As Integer
        Dim frameBmp As Bitmap
        If Dir(gifPath, FileAttribute.Normal) <> "" Then
            gif = New Bitmap(gifPath)
            dims = gif.FrameDimensionsList
            ' Only the first frame dimension is read; GetFrameCount and SelectActiveFrame walk the
            ' frames of that dimension.
            dimension = New FrameDimension(dims(0))
            frameCount = gif.GetFrameCount(dimension)
            For frame = 0 To frameCount - 1
                gr.Clear(Color.Black)
                gif.SelectActiveFrame(dimension, frame)
                ' Copying the active frame into a new Bitmap fixes its pixels before the next
                ' SelectActiveFrame changes the source.
                frameBmp = New Bitmap(gif, gif.Width, gif.Height)
                If gif.Width < picW Then
                    offX = (picW - gif.Width) \ 2
                Else
                    offX = 0
                End If
                If gif.Height < picH Then
                    offY = (picH - gif.Height) \ 2
                Else
                    offY = 0
                End If
                gr.DrawImage(frameBmp, offX, offY)
                frameBmp.Dispose()
                result &= Pli_Data(bmp, picW, picH)
            Next
            gif.Dispose()
        End If
        Return result
    End Function

    ''' <summary>
    ''' Draws the sample text "00:00" at the top-left of a transparent (XXX + 4) × YYY bitmap in
    ''' Colo, with Arial 8 when Fontx_int is 0 and Arial 12 for any other value.
    ''' </summary>
    Public Function Time_YL(ByVal XXX As Integer, ByVal YYY As Integer, ByVal Fontx_int As Integer, ByVal Colo As Color) As Bitmap
        Dim fnt As Font
        Dim gr As Graphics
        Dim bmp As New Bitmap(XXX + 4, YYY)
        gr = Graphics.FromImage(bmp)
        Dim pt As New Point(0, 0)
        If Fontx_int = 0 Then
            fnt = New Font("Arial", 8)
        Else
            fnt = New Font("Arial", 12)
        End If
        TextRenderer.DrawText(gr, "00:00", fnt, pt, Colo)
        Return bmp
    End Function

End Module
