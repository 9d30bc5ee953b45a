Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' The WM_DEVICECHANGE event types OnDeviceChange (MainForm.SignReplies.vb) tells apart.
''' </summary>
Public Module DeviceManagementDeclarations
    Public Const DBT_DEVICEARRIVAL As Int32 = &H8000
    Public Const DBT_DEVICEREMOVECOMPLETE As Int32 = &H8004
End Module

''' <summary>
''' Finds devices by interface class (setupapi) and registers for their arrival and removal
''' messages (user32).
''' </summary>
Public Class DeviceManagement

    Private Const DBT_DEVTYP_DEVICEINTERFACE As Int32 = 5
    Private Const DEVICE_NOTIFY_WINDOW_HANDLE As Int32 = 0
    Private Const DIGCF_PRESENT As Int32 = &H2
    Private Const DIGCF_DEVICEINTERFACE As Int32 = &H10

    ''' <summary>
    ''' Offset of dbcc_name in DEV_BROADCAST_DEVICEINTERFACE: three Int32 and a Guid.
    ''' </summary>
    Private Const DeviceNameOffset As Int32 = 28

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DEV_BROADCAST_HDR
        Public dbch_size As Int32
        Public dbch_devicetype As Int32
        Public dbch_reserved As Int32
    End Structure

    ''' <summary>
    ''' dbcc_name holds the first character of the name. Only the class is registered, so the
    ''' name stays empty; the structure is padded to 32 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DEV_BROADCAST_DEVICEINTERFACE
        Public dbcc_size As Int32
        Public dbcc_devicetype As Int32
        Public dbcc_reserved As Int32
        Public dbcc_classguid As System.Guid
        Public dbcc_name As Byte
    End Structure

    ''' <summary>
    ''' 32 bytes in a 64-bit process (28 in a 32-bit one); cbSize must say so.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Int32
        Public InterfaceClassGuid As System.Guid
        Public Flags As Int32
        Public Reserved As IntPtr
    End Structure

    Private Declare Function SetupDiGetClassDevs Lib "setupapi" Alias "SetupDiGetClassDevsA" _
        (ByRef ClassGuid As System.Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, _
         ByVal Flags As Int32) As IntPtr

    Private Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi" _
        (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As System.Guid, _
         ByVal MemberIndex As Int32, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean

    ''' <summary>
    ''' DeviceInterfaceDetailData is an SP_DEVICE_INTERFACE_DETAIL_DATA_A in unmanaged memory:
    ''' cbSize (Int32), then the ANSI device path.
    ''' </summary>
    Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "setupapi" Alias "SetupDiGetDeviceInterfaceDetailA" _
        (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, _
         ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Int32, _
         ByRef RequiredSize As Int32, ByVal DeviceInfoData As IntPtr) As Boolean

    Private Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi" (ByVal DeviceInfoSet As IntPtr) As Boolean

    Private Declare Function RegisterDeviceNotification Lib "user32" Alias "RegisterDeviceNotificationA" _
        (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Int32) As IntPtr

    Private Declare Function UnregisterDeviceNotification Lib "user32" (ByVal Handle As IntPtr) As Boolean

    ''' <summary>
    ''' Fills devicePathName with the path of every present device that has an interface of
    ''' class myGuid, from index 0 on; the array must hold them all (the caller's has 128).
    ''' Entries past the last device are left as they were. True if at least one was found.
    ''' </summary>
    Public Function FindDeviceFromGuid(ByVal myGuid As System.Guid, ByRef devicePathName() As String) As Boolean
        Dim deviceFound As Boolean = False
        Dim deviceInfoSet As IntPtr = New IntPtr(-1)
        Dim memberIndex As Int32 = 0

        Try
            deviceInfoSet = SetupDiGetClassDevs(myGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
            If deviceInfoSet = New IntPtr(-1) Then
                Return False
            End If

            Dim myDeviceInterfaceData As New SP_DEVICE_INTERFACE_DATA
            myDeviceInterfaceData.cbSize = Marshal.SizeOf(myDeviceInterfaceData)

            Do While SetupDiEnumDeviceInterfaces(deviceInfoSet, IntPtr.Zero, myGuid, memberIndex, myDeviceInterfaceData)
                ' The first call only reports the size of the detail data.
                Dim bufferSize As Int32 = 0
                SetupDiGetDeviceInterfaceDetail(deviceInfoSet, myDeviceInterfaceData, IntPtr.Zero, 0, bufferSize, IntPtr.Zero)

                If bufferSize > 4 Then
                    Dim detailDataBuffer As IntPtr = Marshal.AllocHGlobal(bufferSize)
                    Try
                        ' cbSize is the size of the fixed part, SP_DEVICE_INTERFACE_DETAIL_DATA_A:
                        ' 8 in a 64-bit process, 5 in a 32-bit one.
                        If IntPtr.Size = 8 Then
                            Marshal.WriteInt32(detailDataBuffer, 8)
                        Else
                            Marshal.WriteInt32(detailDataBuffer, 5)
                        End If

                        If SetupDiGetDeviceInterfaceDetail(deviceInfoSet, myDeviceInterfaceData, detailDataBuffer, bufferSize, bufferSize, IntPtr.Zero) Then
                            devicePathName(memberIndex) = Marshal.PtrToStringAnsi(New IntPtr(detailDataBuffer.ToInt64() + 4))
                            deviceFound = True
                        End If
                    Finally
                        Marshal.FreeHGlobal(detailDataBuffer)
                    End Try
                End If

                memberIndex = memberIndex + 1
            Loop

        Catch ex As Exception
            Hid.DisplayException("DeviceManagement", ex)
            Throw
        Finally
            If deviceInfoSet <> New IntPtr(-1) Then
                SetupDiDestroyDeviceInfoList(deviceInfoSet)
            End If
        End Try

        Return deviceFound
    End Function

    ''' <summary>
    ''' Asks for WM_DEVICECHANGE messages to formHandle about devices with interfaces of class
    ''' classGuid. True if registered; deviceNotificationHandle is then the registration.
    ''' </summary>
    Public Function RegisterForDeviceNotifications(ByVal devicePathName As String, ByVal formHandle As IntPtr, _
        ByVal classGuid As System.Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean

        Dim devBroadcastDeviceInterface As New DEV_BROADCAST_DEVICEINTERFACE
        Dim size As Int32 = Marshal.SizeOf(devBroadcastDeviceInterface)
        Dim devBroadcastDeviceInterfaceBuffer As IntPtr = IntPtr.Zero

        Try
            devBroadcastDeviceInterface.dbcc_size = size
            devBroadcastDeviceInterface.dbcc_devicetype = DBT_DEVTYP_DEVICEINTERFACE
            devBroadcastDeviceInterface.dbcc_reserved = 0
            devBroadcastDeviceInterface.dbcc_classguid = classGuid

            devBroadcastDeviceInterfaceBuffer = Marshal.AllocHGlobal(size)
            Marshal.StructureToPtr(devBroadcastDeviceInterface, devBroadcastDeviceInterfaceBuffer, False)

            deviceNotificationHandle = RegisterDeviceNotification(formHandle, devBroadcastDeviceInterfaceBuffer, DEVICE_NOTIFY_WINDOW_HANDLE)

        Catch ex As Exception
            Hid.DisplayException("DeviceManagement", ex)
            Throw
        Finally
            If devBroadcastDeviceInterfaceBuffer <> IntPtr.Zero Then
                Marshal.FreeHGlobal(devBroadcastDeviceInterfaceBuffer)
            End If
        End Try

        Return deviceNotificationHandle <> IntPtr.Zero
    End Function

    ''' <summary>
    ''' Ends a registration and clears the handle. A zero handle (nothing registered) is ignored.
    ''' </summary>
    Public Sub StopReceivingDeviceNotifications(ByRef deviceNotificationHandle As IntPtr)
        Try
            If deviceNotificationHandle <> IntPtr.Zero Then
                UnregisterDeviceNotification(deviceNotificationHandle)
                deviceNotificationHandle = IntPtr.Zero
            End If

        Catch ex As Exception
            Hid.DisplayException("DeviceManagement", ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True if the WM_DEVICECHANGE message m is about the device interface named
    ''' mydevicePathName (compared without regard to case).
    ''' </summary>
    Public Function DeviceNameMatch(ByVal m As Message, ByVal mydevicePathName As String) As Boolean
        Try
            If m.LParam = IntPtr.Zero OrElse String.IsNullOrEmpty(mydevicePathName) Then
                Return False
            End If

            Dim devBroadcastHeader As DEV_BROADCAST_HDR = _
                CType(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)

            If devBroadcastHeader.dbch_devicetype <> DBT_DEVTYP_DEVICEINTERFACE Then
                Return False
            End If

            Dim nameBytes As Int32 = devBroadcastHeader.dbch_size - DeviceNameOffset
            If nameBytes <= 0 Then
                Return False
            End If

            ' The window is Unicode, so the name is UTF-16.
            Dim namePointer As New IntPtr(m.LParam.ToInt64() + DeviceNameOffset)
            Dim deviceNameString As String = Marshal.PtrToStringUni(namePointer, nameBytes \ 2)
            If deviceNameString.IndexOf(Chr(0)) >= 0 Then
                deviceNameString = deviceNameString.Substring(0, deviceNameString.IndexOf(Chr(0)))
            End If

            Return String.Compare(deviceNameString, mydevicePathName, True) = 0

        Catch ex As Exception
            Hid.DisplayException("DeviceManagement", ex)
            Throw
        End Try
    End Function

End Class
