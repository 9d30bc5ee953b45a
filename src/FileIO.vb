Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' kernel32 file and event functions used to open the HID and to read and write its reports.
''' Lib "kernel32" (without ".dll"): Mono maps "kernel32.dll" to a few built-in functions only.
''' </summary>
Public Module FileIO

    Public Const GENERIC_READ As Int32 = &H80000000
    Public Const GENERIC_WRITE As Int32 = &H40000000
    Public Const FILE_SHARE_READ As Int32 = &H1
    Public Const FILE_SHARE_WRITE As Int32 = &H2
    Public Const OPEN_EXISTING As Int32 = 3
    Public Const FILE_FLAG_OVERLAPPED As Int32 = &H40000000

    Public Const WAIT_OBJECT_0 As Int32 = 0
    Public Const ERROR_IO_PENDING As Int32 = 997

    ''' <summary>
    ''' A DllImport, not a Declare: a Declare passes a String by reference, and Mono then throws
    ''' NullReferenceException for Nothing (FindTheHid passes the empty entries of its path
    ''' array). By value, Nothing is a null pointer and the call fails as on Windows.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="CreateFileA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As Int32, ByVal dwShareMode As Int32, _
         ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Int32, _
         ByVal dwFlagsAndAttributes As Int32, ByVal hTemplateFile As Int32) As SafeFileHandle
    End Function

    ''' <summary>
    ''' lpBuffer and lpOverlapped are unmanaged memory: an overlapped read may finish after the
    ''' call has returned, so neither may be a managed object that the collector can move.
    ''' </summary>
    Public Declare Function ReadFile Lib "kernel32" _
        (ByVal hFile As SafeFileHandle, ByVal lpBuffer As IntPtr, ByVal nNumberOfBytesToRead As Int32, _
         ByRef lpNumberOfBytesRead As Int32, ByVal lpOverlapped As IntPtr) As Boolean

    Public Declare Function WriteFile Lib "kernel32" _
        (ByVal hFile As SafeFileHandle, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Int32, _
         ByRef lpNumberOfBytesWritten As Int32, ByVal lpOverlapped As IntPtr) As Boolean

    Public Declare Function CancelIo Lib "kernel32" (ByVal hFile As SafeFileHandle) As Boolean

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Boolean

    ''' <summary>
    ''' lpName is IntPtr.Zero for an event without a name.
    ''' </summary>
    Public Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" _
        (ByVal lpEventAttributes As IntPtr, ByVal bManualReset As Boolean, _
         ByVal bInitialState As Boolean, ByVal lpName As IntPtr) As IntPtr

    Public Declare Function WaitForSingleObject Lib "kernel32" _
        (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Int32) As Int32

    Public Declare Function GetOverlappedResult Lib "kernel32" _
        (ByVal hFile As SafeFileHandle, ByVal lpOverlapped As IntPtr, _
         ByRef lpNumberOfBytesTransferred As Int32, ByVal bWait As Boolean) As Boolean

End Module
