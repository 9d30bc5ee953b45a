' Declares the main window's designer-created controls, fields for device handles and received
' data, and Win32 imports for font smoothing and text measurement; no logic runs here. Each
' control is held in a WithEvents field, so event procedures declared with Handles clauses bind to
' it. The device fields pair a path and a detection flag with separate SafeFileHandle objects for
' general, read and write access. The GDI imports follow one order of calls: get a window DC,
' select a font into it, measure text, then release the DC.
Imports System.IO.Ports
Imports Microsoft.Win32.SafeHandles
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.IO.Compression
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Runtime.InteropServices.Marshal

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control instance at run time unhooks Handles-bound
    ''' procedures from the old instance and hooks them to the new one, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents Pic32 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic31 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic23 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic22 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic21 As System.Windows.Forms.PictureBox
    Friend WithEvents RTF_FX1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RTF_FX2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RTF_FX3 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SetTool1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Tool1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TR1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TR2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TR3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TR4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TR5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DelTool4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PilText As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolS2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents STYL1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents STYL2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents STYL3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents STYL4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WRTF1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PICTool1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel21 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TZ1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel22 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TZ2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel23 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TZ3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel24 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TZ4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel25 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TZ5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CTF1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents F1Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F2Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F3Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F4Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F5Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F6Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F7Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SysF As System.Windows.Forms.ImageList
    Friend WithEvents Ri1 As System.Windows.Forms.RichTextBox
    Friend WithEvents AT30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LTOOLS4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RTYL2 As System.Windows.Forms.RichTextBox
    Friend WithEvents SendledTool2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendRTF As System.Windows.Forms.RichTextBox
    Friend WithEvents TimeTool As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This handle is stored as a raw IntPtr, so unlike the SafeFileHandle fields below it is not
    ''' released automatically.
    ''' </summary>
    Private deviceNotificationHandle As IntPtr
    Private exclusiveAccess As Boolean
    ''' <summary>
    ''' Each SafeFileHandle closes its OS handle on Dispose or finalization, so the handle is
    ''' released once through that object.
    ''' </summary>
    Private hidHandle As SafeFileHandle
    Private hidUsage As String
    Private myDeviceDetected As Boolean
    Private myDevicePathName As String
    Private readHandle As SafeFileHandle
    Private writeHandle As SafeFileHandle

    '*
    '通过SysI.Images(i + 1)查找系统图片的下标
    '通过Pir(i + 1)查找自定义图片
    '--

    ' A form object that can be used anywhere in the project.

    Friend FrmMy As MainForm

    ' Windows Declarations

    Dim LED_X1 As Short
    ''' <summary>
    ''' Short limits these coordinates and the length to the range -32768 to 32767, so assigning a
    ''' larger Integer raises OverflowException under Visual Basic's default overflow checking.
    ''' </summary>
    Dim LED_Y1 As Short
    Dim LED_LG As Short
    Dim M_X As Integer
    Dim M_Y As Integer

    Dim Hexsj As String

    ''' <summary>
    ''' This array is Nothing until it is first assigned, so reading its Length must allow for an
    ''' unset array.
    ''' </summary>
    Private mRecvByte() As Byte
    Private strData As String
    Private strDat As String
    Private Seng_TWDATA As String

    '变量、、、

#Region "字体平滑"
    ''' <summary>
    ''' The A alias binds the ANSI entry point. pvParam is ByRef so a query can write an integer
    ''' back, and the Boolean result is False when the call fails.
    ''' </summary>
    Public Declare Function SystemParametersInfo Lib "user32.dll" Alias "SystemParametersInfoA" (ByVal uiAction As Integer, ByVal uiParam As Integer, ByRef pvParam As Integer, ByVal fWinIni As Integer) As Boolean
#End Region

#Region "取数字长短"
    ''' <summary>
    ''' GetWindowDC returns a device context for the whole window, including the title bar and
    ''' borders. Each context obtained this way must be handed back through ReleaseDC with the same
    ''' window handle.
    ''' </summary>
    Private Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Int32) As Int32 '定义函数
    ''' <summary>
    ''' This fills lpSize with the width and height of the first cbString characters of lpsz. The
    ''' size is in logical units of the font currently selected into hdc, so measuring "1234" passes
    ''' cbString 4.
    ''' </summary>
    Private Declare Function GetTextExtentPoint32 Lib "gdi32" Alias "GetTextExtentPoint32A" (ByVal hdc As Int32, _
    ByVal lpsz As String, ByVal cbString As Int32, ByRef lpSize As Size) As Int64
    ''' <summary>
    ''' ReleaseDC pairs with GetWindowDC; a context that is never released stays held by the
    ''' process.
    ''' </summary>
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Int32, ByVal hdc As Int32) As Int32
    ''' <summary>
    ''' SelectObject returns the object previously selected into the DC, and reselecting that value
    ''' before ReleaseDC restores the context to its earlier state.
    ''' </summary>
    Private Declare Function SelectObject Lib "gdi32" (ByVal hdc As Int32, ByVal hObject As Int32) As Int32
#End Region

#Region "获取操作系统"
    ' 定义函数声明
    Private Declare Function GetSystemDefaultLCID Lib "kernel32" () As Int32
#End Region

End Class
