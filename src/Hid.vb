Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' The hid.dll functions and the report transfers MainForm uses to talk to the sign.
''' MainForm.SendAndFiles.vb imports this class, so its shared members and nested classes are used
''' there without the "Hid." prefix.
''' </summary>
Public Class Hid

    Public Const HIDP_STATUS_SUCCESS As Int32 = &H110000

    ''' <summary>
    ''' Size must be set to the size of the structure (12 bytes) before HidD_GetAttributes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure HIDD_ATTRIBUTES
        Public Size As Int32
        Public VendorID As UInt16
        Public ProductID As UInt16
        Public VersionNumber As UInt16
    End Structure

    ''' <summary>
    ''' The Windows HIDP_CAPS layout: 32 USHORTs, 64 bytes. The report lengths include the
    ''' report ID byte.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure HIDP_CAPS
        Public Usage As UInt16
        Public UsagePage As UInt16
        Public InputReportByteLength As UInt16
        Public OutputReportByteLength As UInt16
        Public FeatureReportByteLength As UInt16
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> _
        Public Reserved() As UInt16
        Public NumberLinkCollectionNodes As UInt16
        Public NumberInputButtonCaps As UInt16
        Public NumberInputValueCaps As UInt16
        Public NumberInputDataIndices As UInt16
        Public NumberOutputButtonCaps As UInt16
        Public NumberOutputValueCaps As UInt16
        Public NumberOutputDataIndices As UInt16
        Public NumberFeatureButtonCaps As UInt16
        Public NumberFeatureValueCaps As UInt16
        Public NumberFeatureDataIndices As UInt16
    End Structure

    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    Private Shared ReadOnly MyDebugging As New Debugging

    Public Declare Sub HidD_GetHidGuid Lib "hid" (ByRef HidGuid As System.Guid)

    Public Declare Function HidD_GetAttributes Lib "hid" _
        (ByVal HidDeviceObject As SafeFileHandle, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean

    Public Declare Function HidD_GetPreparsedData Lib "hid" _
        (ByVal HidDeviceObject As SafeFileHandle, ByRef PreparsedData As IntPtr) As Boolean

    Public Declare Function HidP_GetCaps Lib "hid" _
        (ByVal PreparsedData As IntPtr, <Out()> ByRef Capabilities As HIDP_CAPS) As Int32

    Public Declare Function HidD_FreePreparsedData Lib "hid" (ByVal PreparsedData As IntPtr) As Boolean

    Public Declare Function HidD_GetNumInputBuffers Lib "hid" _
        (ByVal HidDeviceObject As SafeFileHandle, ByRef NumberBuffers As Int32) As Boolean

    Public Declare Function HidD_FlushQueue Lib "hid" (ByVal HidDeviceObject As SafeFileHandle) As Boolean

    ''' <summary>
    ''' Shows an exception in a message box (and in the debug output). Callers rethrow it.
    ''' </summary>
    Public Shared Sub DisplayException(ByVal name As String, ByVal ex As Exception)
        Dim message As String = "Exception: " & ex.Message & ControlChars.CrLf & "Module: " & name
        If Not (ex.TargetSite Is Nothing) Then
            message = message & ControlChars.CrLf & "Method: " & ex.TargetSite.Name
        End If
        Debug.WriteLine(message)
        Debug.WriteLine(ex.ToString())
        MessageBox.Show(message, "Unexpected Error", MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' Reads the device's report lengths and usage through its preparsed data.
    ''' </summary>
    Public Function GetDeviceCapabilities(ByVal hidHandle As SafeFileHandle) As HIDP_CAPS
        Dim preparsedData As IntPtr = IntPtr.Zero

        Try
            If HidD_GetPreparsedData(hidHandle, preparsedData) Then
                Dim result As Int32 = HidP_GetCaps(preparsedData, Capabilities)
                Debug.WriteLine(MyDebugging.ResultOfAPICall("HidP_GetCaps"))
                If result = HIDP_STATUS_SUCCESS Then
                    Debug.WriteLine("  Usage: " & Hex$(Capabilities.Usage) & ", Usage Page: " & Hex$(Capabilities.UsagePage))
                    Debug.WriteLine("  Input Report Byte Length: " & Capabilities.InputReportByteLength)
                    Debug.WriteLine("  Output Report Byte Length: " & Capabilities.OutputReportByteLength)
                End If
            Else
                Debug.WriteLine(MyDebugging.ResultOfAPICall("HidD_GetPreparsedData"))
            End If

        Catch ex As Exception
            DisplayException("Hid", ex)
            Throw
        Finally
            If preparsedData <> IntPtr.Zero Then
                HidD_FreePreparsedData(preparsedData)
            End If
        End Try

        Return Capabilities
    End Function

    ''' <summary>
    ''' Names the top-level collection: "mouse", "keyboard", or its usage page and usage in hex.
    ''' </summary>
    Public Function GetHidUsage(ByVal MyCapabilities As HIDP_CAPS) As String
        Dim usage As Int32 = CInt(MyCapabilities.UsagePage) * 256 + MyCapabilities.Usage

        If usage = &H102 Then Return "mouse"
        If usage = &H106 Then Return "keyboard"
        Return Hex$(MyCapabilities.UsagePage) & ":" & Hex$(MyCapabilities.Usage)
    End Function

    Public Function GetNumberOfInputBuffers(ByVal hidHandle As SafeFileHandle, ByRef numberOfInputBuffers As Integer) As Boolean
        Dim success As Boolean

        Try
            success = HidD_GetNumInputBuffers(hidHandle, numberOfInputBuffers)
            Debug.WriteLine(MyDebugging.ResultOfAPICall("HidD_GetNumInputBuffers"))

        Catch ex As Exception
            DisplayException("Hid", ex)
            Throw
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Discards the Input reports waiting in the device's input buffer.
    ''' </summary>
    Public Function FlushQueue(ByVal hidHandle As SafeFileHandle) As Boolean
        Dim success As Boolean

        Try
            success = HidD_FlushQueue(hidHandle)
            Debug.WriteLine(MyDebugging.ResultOfAPICall("HidD_FlushQueue"))

        Catch ex As Exception
            DisplayException("Hid", ex)
            Throw
        End Try

        Return success
    End Function

    ''' <summary>
    ''' True on Windows XP (NT 5.1) and later. Under Mono the platform is Unix, so this is False.
    ''' </summary>
    Public Function IsWindowsXpOrLater() As Boolean
        Dim os As OperatingSystem = Environment.OSVersion

        Return os.Platform = PlatformID.Win32NT AndAlso os.Version >= New Version(5, 1)
    End Function

    ''' <summary>
    ''' Reads one Input report through the overlapped read handle.
    ''' </summary>
    Public Class InputReportViaInterruptTransfer

        ''' <summary>
        ''' How long a read waits for the device before it is cancelled.
        ''' </summary>
        Private Const ReadTimeout As Int32 = 3000

        ''' <summary>
        ''' Runs on a pool thread through ReadInputReportDelegate.BeginInvoke. success is True
        ''' when a report arrived; its bytes are then in inputReportBuffer. If the read fails
        ''' outright (the device is gone), the three handles are closed and myDeviceDetected is
        ''' set to False so the next exchange looks for the device again. A timeout changes
        ''' neither. Exceptions are shown, not rethrown: on the pool thread a rethrown exception
        ''' would end the program.
        ''' </summary>
        Public Sub Read(ByVal hidHandle As SafeFileHandle, ByVal readHandle As SafeFileHandle, _
                        ByVal writeHandle As SafeFileHandle, ByRef myDeviceDetected As Boolean, _
                        ByRef inputReportBuffer() As Byte, ByRef success As Boolean)

            Dim eventObject As IntPtr = IntPtr.Zero
            Dim nonManagedBuffer As IntPtr = IntPtr.Zero
            Dim nonManagedOverlapped As IntPtr = IntPtr.Zero
            Dim numberOfBytesRead As Int32 = 0
            Dim readStarted As Boolean = False

            success = False
            Try
                ' An auto-reset event, not signalled, that the read signals when it completes.
                eventObject = CreateEvent(IntPtr.Zero, False, False, IntPtr.Zero)

                Dim hidOverlapped As New NativeOverlapped
                hidOverlapped.OffsetLow = 0
                hidOverlapped.OffsetHigh = 0
                hidOverlapped.EventHandle = eventObject

                ' The OVERLAPPED structure and the buffer stay in unmanaged memory until the read
                ' has finished or been cancelled.
                nonManagedOverlapped = Marshal.AllocHGlobal(Marshal.SizeOf(hidOverlapped))
                Marshal.StructureToPtr(hidOverlapped, nonManagedOverlapped, False)
                nonManagedBuffer = Marshal.AllocHGlobal(inputReportBuffer.Length)

                If ReadFile(readHandle, nonManagedBuffer, inputReportBuffer.Length, numberOfBytesRead, nonManagedOverlapped) Then
                    ' A report was waiting: the read completed at once.
                    readStarted = True
                ElseIf Marshal.GetLastWin32Error() = ERROR_IO_PENDING Then
                    readStarted = True
                    If WaitForSingleObject(eventObject, ReadTimeout) <> WAIT_OBJECT_0 Then
                        ' No report in time. The cancelled read still completes (as failed)
                        ' before GetOverlappedResult below returns.
                        Debug.WriteLine("  ReadFile timed out")
                        CancelIo(readHandle)
                    End If
                Else
                    Debug.WriteLine(MyDebugging.ResultOfAPICall("ReadFile"))
                    myDeviceDetected = False
                    CloseDeviceHandle(hidHandle)
                    CloseDeviceHandle(readHandle)
                    CloseDeviceHandle(writeHandle)
                End If

                If readStarted Then
                    success = GetOverlappedResult(readHandle, nonManagedOverlapped, numberOfBytesRead, True)
                    If success Then
                        Marshal.Copy(nonManagedBuffer, inputReportBuffer, 0, Math.Min(numberOfBytesRead, inputReportBuffer.Length))
                    End If
                End If

            Catch ex As Exception
                success = False
                DisplayException("Hid", ex)
            Finally
                If nonManagedBuffer <> IntPtr.Zero Then Marshal.FreeHGlobal(nonManagedBuffer)
                If nonManagedOverlapped <> IntPtr.Zero Then Marshal.FreeHGlobal(nonManagedOverlapped)
                If eventObject <> IntPtr.Zero Then CloseHandle(eventObject)
            End Try
        End Sub

        Private Sub CloseDeviceHandle(ByVal handle As SafeFileHandle)
            If Not (handle Is Nothing) Then
                If Not (handle.IsInvalid) Then
                    handle.Close()
                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Writes one Output report through the (not overlapped) write handle.
    ''' </summary>
    Public Class OutputReportViaInterruptTransfer

        ''' <summary>
        ''' outputReportBuffer is the whole report: the report ID in byte 0, then the data.
        ''' Its length must be the device's OutputReportByteLength.
        ''' </summary>
        Public Function Write(ByVal outputReportBuffer() As Byte, ByVal writeHandle As SafeFileHandle) As Boolean
            Dim numberOfBytesWritten As Int32 = 0
            Dim success As Boolean

            Try
                success = WriteFile(writeHandle, outputReportBuffer, outputReportBuffer.Length, numberOfBytesWritten, IntPtr.Zero)
                If Not success Then
                    Debug.WriteLine(MyDebugging.ResultOfAPICall("WriteFile"))
                End If

            Catch ex As Exception
                DisplayException("Hid", ex)
                Throw
            End Try

            Return success
        End Function
    End Class

End Class
