Imports System.Runtime.InteropServices

''' <summary>
''' The setupapi.dll and user32.dll side of the desk reader: listing the device paths of a device
''' interface class, and the attach/remove notifications (WM_DEVICECHANGE) for the reader's window.
''' </summary>
Friend Class modHIDDeviceManagement

    ''' <summary>
    ''' Together these flags restrict enumeration to devices that are attached now, and to members
    ''' of a device interface class.
    ''' </summary>
    Const DIGCF_PRESENT As Int32 = &H2
    Const DIGCF_DEVICEINTERFACE As Int32 = &H10
    Const DBT_DEVTYP_DEVICEINTERFACE As Int32 = 5
    Const DEVICE_NOTIFY_WINDOW_HANDLE As Int32 = 0

    ''' <summary>
    ''' The field order and sizes have to match the native SP_DEVICE_INTERFACE_DATA, because the
    ''' structure is passed by reference to setupapi.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Friend Structure SP_DEVICE_INTERFACE_DATA
        Dim cbSize As Int32
        Dim InterfaceClassGuid As System.Guid
        Dim Flags As Int32
        Dim Reserved As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure DEV_BROADCAST_HDR
        Dim dbch_size As Int32
        Dim dbch_devicetype As Int32
        Dim dbch_reserved As Int32
    End Structure

    ''' <summary>
    ''' dbcc_name reserves room for only the first character of a variable-length name, which starts
    ''' at offset 28 after three Int32 fields and the 16-byte GUID.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Friend Structure DEV_BROADCAST_DEVICEINTERFACE
        Dim dbcc_size As Int32
        Dim dbcc_devicetype As Int32
        Dim dbcc_reserved As Int32
        Dim dbcc_classguid As System.Guid
        Dim dbcc_name As Int16
    End Structure

    Friend Declare Auto Function SetupDiGetClassDevs Lib "setupapi.dll" (ByRef ClassGuid As System.Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As Int32) As IntPtr
    Friend Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As System.Guid, ByVal MemberIndex As Int32, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean
    Friend Declare Auto Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Int32, ByRef RequiredSize As Int32, ByVal DeviceInfoData As IntPtr) As Boolean
    Friend Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr) As Int32
    Friend Declare Auto Function RegisterDeviceNotification Lib "user32.dll" (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Int32) As IntPtr
    Friend Declare Function UnregisterDeviceNotification Lib "user32.dll" (ByVal Handle As IntPtr) As Boolean

    ''' <summary>
    ''' Fills devicePathName with the paths of the present devices of class myGuid (as many as the
    ''' array holds); True when there is at least one.
    ''' </summary>
    Friend Function FindDeviceFromGuid(ByVal myGuid As System.Guid, ByRef devicePathName() As String) As Boolean
        Dim blnDeviceFound As Boolean = False
        Dim deviceInfoSet As IntPtr = SetupDiGetClassDevs(myGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        ' Both zero and -1 (INVALID_HANDLE_VALUE) count as failure here, and the function returns
        ' False before anything has to be freed.
        If deviceInfoSet = IntPtr.Zero OrElse deviceInfoSet = New IntPtr(-1) Then Return False
        Try
            Dim MyDeviceInterfaceData As New SP_DEVICE_INTERFACE_DATA
            ' setupapi needs cbSize set before enumeration and rejects the structure if it is
            ' wrong.
            MyDeviceInterfaceData.cbSize = Marshal.SizeOf(MyDeviceInterfaceData)
            ' The array length caps how many interfaces are read. An empty array skips the loop,
            ' so the function returns False.
            For memberIndex As Integer = 0 To devicePathName.Length - 1
                ' A failed enumeration call means no interfaces are left at this index, so the
                ' loop stops at the first gap.
                If Not SetupDiEnumDeviceInterfaces(deviceInfoSet, IntPtr.Zero, myGuid, memberIndex, MyDeviceInterfaceData) Then Exit For
                Dim bufferSize As Int32 = 0
                ' This first call passes no buffer and is expected to fail; its only purpose is to
                ' report the required size in bufferSize.
                SetupDiGetDeviceInterfaceDetail(deviceInfoSet, MyDeviceInterfaceData, IntPtr.Zero, 0, bufferSize, IntPtr.Zero)
                ' A size of 4 or less leaves no room for a path after the leading cbSize field, so
                ' the interface is skipped and its slot stays Nothing.
                If bufferSize <= 4 Then Continue For
                Dim detailDataBuffer As IntPtr = Marshal.AllocHGlobal(bufferSize)
                Try
                    ' cbSize of SP_DEVICE_INTERFACE_DETAIL_DATA: 8 on 64-bit, 6 on 32-bit (Unicode)
                    Marshal.WriteInt32(detailDataBuffer, If(IntPtr.Size = 4, 4 + Marshal.SystemDefaultCharSize, 8))
                    If SetupDiGetDeviceInterfaceDetail(deviceInfoSet, MyDeviceInterfaceData, detailDataBuffer, bufferSize, bufferSize, IntPtr.Zero) Then
                        ' The path string starts right after the 4-byte cbSize field. It goes into
                        ' the slot at the same index, so slots for skipped interfaces stay empty.
                        devicePathName(memberIndex) = Marshal.PtrToStringAuto(New IntPtr(detailDataBuffer.ToInt64 + 4))
                        blnDeviceFound = True
                    End If
                Finally
                    Marshal.FreeHGlobal(detailDataBuffer)
                End Try
            Next
        Finally
            ' The device info list is destroyed even when a detail call throws.
            SetupDiDestroyDeviceInfoList(deviceInfoSet)
        End Try
        Return blnDeviceFound
    End Function

    ''' <summary>Asks for WM_DEVICECHANGE messages of class classGuid on formHandle.</summary>
    Friend Function RegisterForDeviceNotifications(ByVal devicePathName As String, ByVal formHandle As IntPtr, ByVal classGuid As System.Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean
        Dim DevBroadcastDeviceInterface As New DEV_BROADCAST_DEVICEINTERFACE
        Dim size As Integer = Marshal.SizeOf(DevBroadcastDeviceInterface)
        ' dbcc_size is set to the marshalled size, which the system reads to learn how much of the
        ' filter is valid.
        DevBroadcastDeviceInterface.dbcc_size = size
        DevBroadcastDeviceInterface.dbcc_devicetype = DBT_DEVTYP_DEVICEINTERFACE
        DevBroadcastDeviceInterface.dbcc_classguid = classGuid
        Dim buffer As IntPtr = Marshal.AllocHGlobal(size)
        Try
            Marshal.StructureToPtr(DevBroadcastDeviceInterface, buffer, True)
            ' The filter buffer is freed in the Finally as soon as this call returns.
            deviceNotificationHandle = RegisterDeviceNotification(formHandle, buffer, DEVICE_NOTIFY_WINDOW_HANDLE)
        Finally
            Marshal.FreeHGlobal(buffer)
        End Try
        ' A zero handle means registration failed. A non-zero handle has to be passed to
        ' StopReceivingDeviceNotifications later.
        Return deviceNotificationHandle.ToInt64 <> 0
    End Function

    Friend Sub StopReceivingDeviceNotifications(ByVal deviceNotificationHandle As IntPtr)
        ' A zero handle is ignored, so this can be called even when registration failed.
        If deviceNotificationHandle <> IntPtr.Zero Then UnregisterDeviceNotification(deviceNotificationHandle)
    End Sub

    ''' <summary>True when the device interface named in a WM_DEVICECHANGE message is mydevicePathName.</summary>
    Friend Function DeviceNameMatch(ByVal m As Message, ByVal mydevicePathName As String) As Boolean
        If m.LParam = IntPtr.Zero OrElse String.IsNullOrEmpty(mydevicePathName) Then Return False
        ' Only the common header is read first, because other device types use broadcast layouts
        ' that differ from the interface structure.
        Dim hdr As DEV_BROADCAST_HDR = CType(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)
        If hdr.dbch_devicetype <> DBT_DEVTYP_DEVICEINTERFACE Then Return False
        ' the name follows size, type, reserved and the class GUID (28 bytes), up to dbch_size
        Dim intChars As Integer = (hdr.dbch_size - 28) \ 2
        If intChars <= 0 Then Return False
        ' TrimEnd removes the nul characters that dbch_size counts, so they do not break the
        ' comparison.
        Dim strName As String = Marshal.PtrToStringUni(New IntPtr(m.LParam.ToInt64 + 28), intChars).TrimEnd(ChrW(0))
        ' The comparison ignores case, so a path that differs from the enumerated one only in
        ' letter case still matches.
        Return String.Compare(strName, mydevicePathName, True) = 0
    End Function

End Class
