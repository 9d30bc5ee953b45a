' Builds the main form through the designer's InitializeComponent, releases the designer component
' container when the form is disposed, and holds the form's module-level state: helper objects for
' debugging, device management and HID access, plus counters, flags and string buffers used by the
' LED code.
Option Strict Off
Option Explicit On

Imports newstm32.My
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Media
Imports System.Drawing.Imaging

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		InitializeComponent()
	End Sub
	
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			' The components container is released only on an explicit Dispose call; when
			' disposing is False, the managed objects are left alone.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' The Finally block makes the base Form disposal run even if disposing the components
			' throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub
	
	'Windows 窗体设计器所必需的
	
	'************************************************************* 
	'	API constants
	'
	
	Dim MyDebugging As New Debugging		'	Handles debug.print messages and other debugging
	Dim MyDeviceManagement As New DeviceManagement		'	Device Management functions
	Dim MyHid As New Hid		'	HID functions
	
	Public SPI_SETFONTSMOOTHING As Object = 75
	Public SPIF_UPDATEINIFILE As Object = 1
	
	Dim LED_Language_ci As Short = 0
	
	Dim TS_ini As Boolean = False
	Dim Pic_Dou_Ci As Integer = 0
	Dim Time_LS As String = ""
	Dim SSSYY As Integer = 0
	''' <summary>
	''' VB array bounds give the upper index, so 30 * 10 gives 301 elements, indices 0 to 300.
	''' </summary>
	Dim LED_COM_Data(30 * 10) As String
	Dim LED_COM_Char As String = ""
	Dim LED_COM_JS As Integer = 0
	Dim LED_COM_L As Short = 0
	Dim LED_COM_Long As Short = 0
	Dim LED_NEW_Data As String = ""
End Class
