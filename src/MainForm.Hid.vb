' This partial form holds the HID side of the program. HID_ini stores the form in FrmMy and calls
' Startup, which creates the shared MyHid helper, so it must run before anything that uses MyHid.
' ReadAndWriteToDevice looks for the device only when needed and then exchanges reports, while the
' asynchronous read callback appends incoming report bytes to HID_HM_Str. WndProc passes
' device-change messages on, and closing the form runs Shutdown to release the shared handles. The
' HID methods report exceptions through Hid.DisplayException and then rethrow them to the caller.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32.SafeHandles
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Hid_decl" '-!************************************** 20240820 HID
    '**********************************************************************************'
    '-! HID Variables

    '-! Handle to the device management module.

    '-! Handle to the HID module.

    '-! Define a delegate type for marshaling calls to the form.

    Private Delegate Sub MarshalToForm(ByVal action As String, ByVal textToAdd As String)

    '***************************************************************************
    '***************************************************************************
#End Region

#Region "HidBase"

    '*--------------------------------------------------------------------------------------------------------*'

    Private Sub MainForm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        Try
            ' Shutdown runs on close, and any exception it raises is shown and then rethrown out
            ' of the Closed event.
            Shutdown()

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    Public Function HID_ini() As Short

        Try

            ' FrmMy is assigned before Startup, so it is already set even if creating the helper
            ' throws.
            FrmMy = Me

            Startup()

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Function

    Private Sub GetInputReportBufferSize()
        Dim numberOfInputBuffers As Integer

        Try
            MyHid.GetNumberOfInputBuffers(hidHandle, numberOfInputBuffers)

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub


    '*--------------------------------------------------------------------------------------------------------*
    '   AsyncCallBack

    Private Sub GetInputReportData(ByVal ar As IAsyncResult)
        Dim LS As String

        Dim MyCountByte As Integer
        Dim readBuffer() As Byte = Nothing
        Dim inputReportArrived As Boolean
        Dim async As ReadInputReportDelegate

        Try
            ' Retrieve the asynchronous state object and call EndInvoke.
            async = CType(ar.AsyncState, ReadInputReportDelegate)
            ' EndInvoke hands back the delegate's ByRef arguments, so readBuffer and
            ' inputReportArrived are filled only by this call.
            async.EndInvoke(myDeviceDetected, readBuffer, inputReportArrived, ar)

            ' Display the report data.

            If ar.IsCompleted And inputReportArrived Then

                ' The loop starts at index 1, so byte 0 is skipped. For example, a buffer of 01 0A
                ' FF appends "0AFF".
                For MyCountByte = 1 To UBound(readBuffer)
                    LS = String.Format("{0:X2} ", readBuffer(MyCountByte))
                    ' Trim drops the space that the format adds, so the bytes are joined with no
                    ' separator. HID_HM_Str keeps growing across callbacks because nothing here
                    ' clears it.
                    HID_HM_Str = HID_HM_Str & Trim(LS)
                Next    'MyCountByte

            Else
                Debug.Write("The attempt to read an Input report has failed")
            End If

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try

    End Sub

#End Region

#Region "local_RP"

    Public Function ReadAndWriteToDevice(ByVal Str As String) As String
        ReadAndWriteToDevice = ""
        Debug.WriteLine("")
        Debug.WriteLine("***** HID Test Report *****")
        Debug.WriteLine(Today & ": " & TimeOfDay)
        Try
            ' Only initiate i/o with the device if the myDeviceDetected flag is true.
            If Not myDeviceDetected Then
                ' The device is searched for only while the flag is false. Once a call finds it,
                ' later calls go straight to the exchange.
                myDeviceDetected = FindTheHid()
            End If

            ' If the search fails, no i/o is attempted, and the result stays the empty string set
            ' above.
            If myDeviceDetected Then
                ' Perform i/o with the device.

                ' Read and write an Input and an Output report to and from the device.
                ExchangeInputAndOutputReports(Str)
            End If
        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Function

#End Region

#Region "local procedures"
    Private Sub Shutdown()

        Try
            ' Close the open handles to the device.
            If Not (hidHandle Is Nothing) Then
                ' Nothing is tested before IsInvalid so that a handle that was never created does
                ' not raise a null reference. Invalid handles are skipped rather than closed.
                If Not (hidHandle.IsInvalid) Then
                    hidHandle.Close()
                End If
            End If

            If Not (readHandle Is Nothing) Then
                If Not (readHandle.IsInvalid) Then
                    readHandle.Close()
                End If
            End If

            If Not (writeHandle Is Nothing) Then
                If Not (writeHandle.IsInvalid) Then
                    writeHandle.Close()
                End If
            End If

            ' Stop receiving notifications.

            MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)

        Catch ex As Exception
            ' Device notifications are stopped only after all three handles are closed. An
            ' exception while closing a handle skips this step.
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    Private Sub Startup()

        Try
            MyHid = New Hid
            MyHid.IsWindowsXpOrLater()

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    Private Sub GetVendorAndProductIDs _
       (ByRef myVendorID As Integer, ByRef myProductID As Integer)

        Try
            ' The hex strings parse to 8268 for the vendor ID and 17241 for the product ID
            ' (2×4096+4×16+12 and 4×4096+3×256+5×16+9).
            myVendorID = Integer.Parse("204C", System.Globalization.NumberStyles.AllowHexSpecifier)
            myProductID = Integer.Parse("4359", System.Globalization.NumberStyles.AllowHexSpecifier)
        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    '   Here's where we grab the WM_DEVICECHANGE messages and 
    '   pass them to the OnDeviceChange function.

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H219 (537) is the Windows WM_DEVICECHANGE message.
        Const WM_DEVICECHANGE As Int32 = &H219

        Try
            If (m.Msg = WM_DEVICECHANGE) Then
                OnDeviceChange(m)
            End If

            ' The base WndProc runs for every message, device changes included, so normal form
            ' handling is not lost.
            MyBase.WndProc(m)

        Catch ex As Exception
            Hid.DisplayException(Me.Name, ex)
            Throw
        End Try

    End Sub
#End Region

    '*--------------------------------------------------------------------------------------------------------*

    Private Sub TimeTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeTool.Click

        Dim STR As String

        ' Data_Type is set to 1 before the time form opens.
        Data_Type = 1
        STR = ""

        ' FX_Now picks which rich text box is searched. Any value other than 1, 2 or 3 leaves STR
        ' empty.
        If FX_Now = 1 Then
            STR = RTF_FX1.Text
        ElseIf FX_Now = 2 Then
            STR = RTF_FX2.Text
        ElseIf FX_Now = 3 Then
            STR = RTF_FX3.Text
        End If

        If Not (RTF_Find(STR, "[TIM0]") = "") Then

            ShowForm(TimeForm, 0, Me)

        Else
            ShowForm(TimeForm, 0, Me)

        End If
        ' This form is disabled after TimeForm is shown, which blocks input to it until something
        ' enables it again.
        Me.Enabled = False
    End Sub

    Private Sub Pic13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic13.Click
    End Sub

End Class
