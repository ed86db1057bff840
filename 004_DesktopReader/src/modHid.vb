Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports DesktopReader.HID_FileIO

''' <summary>
''' The hid.dll side of the desk reader: the HID class GUID, a device's attributes (vendor and
''' product ID) and capabilities, flushing its input queue, and the report transfers on its handles.
''' </summary>
Friend Class modHid

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure HIDD_ATTRIBUTES
        Dim Size As Int32
        Dim VendorID As UInt16
        Dim ProductID As UInt16
        Dim VersionNumber As UInt16
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure HIDP_CAPS
        Dim Usage As Int16
        Dim UsagePage As Int16
        Dim InputReportByteLength As Int16
        Dim OutputReportByteLength As Int16
        Dim FeatureReportByteLength As Int16
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Dim Reserved() As Int16
        Dim NumberLinkCollectionNodes As Int16
        Dim NumberInputButtonCaps As Int16
        Dim NumberInputValueCaps As Int16
        Dim NumberInputDataIndices As Int16
        Dim NumberOutputButtonCaps As Int16
        Dim NumberOutputValueCaps As Int16
        Dim NumberOutputDataIndices As Int16
        Dim NumberFeatureButtonCaps As Int16
        Dim NumberFeatureValueCaps As Int16
        Dim NumberFeatureDataIndices As Int16
    End Structure

    Friend DeviceAttributes As HIDD_ATTRIBUTES
    Friend Capabilities As HIDP_CAPS

    Const HIDP_STATUS_SUCCESS As Int32 = &H110000

    Friend Declare Sub HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As System.Guid)
    Friend Declare Function HidD_GetAttributes Lib "hid.dll" (ByVal HidDeviceObject As SafeFileHandle, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean
    Friend Declare Function HidD_GetPreparsedData Lib "hid.dll" (ByVal HidDeviceObject As SafeFileHandle, ByRef PreparsedData As IntPtr) As Boolean
    Friend Declare Function HidD_FreePreparsedData Lib "hid.dll" (ByVal PreparsedData As IntPtr) As Boolean
    Friend Declare Function HidP_GetCaps Lib "hid.dll" (ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Int32
    Friend Declare Function HidD_FlushQueue Lib "hid.dll" (ByVal HidDeviceObject As SafeFileHandle) As Boolean

    ''' <summary>Report lengths and usage of the open device (zeros when they cannot be read).</summary>
    Friend Function GetDeviceCapabilities(ByVal hidHandle As SafeFileHandle) As HIDP_CAPS
        Dim caps As New HIDP_CAPS
        Dim preparsedData As IntPtr = IntPtr.Zero
        Try
            If HidD_GetPreparsedData(hidHandle, preparsedData) Then
                If HidP_GetCaps(preparsedData, caps) <> HIDP_STATUS_SUCCESS Then caps = New HIDP_CAPS
            End If
        Finally
            If preparsedData <> IntPtr.Zero Then HidD_FreePreparsedData(preparsedData)
        End Try
        Return caps
    End Function

    ''' <summary>Names a system mouse or keyboard (which Windows keeps for itself) by its usage.</summary>
    Friend Function GetHidUsage(ByVal MyCapabilities As HIDP_CAPS) As String
        Dim intUsage As Integer = MyCapabilities.UsagePage * 256 + MyCapabilities.Usage
        Select Case intUsage
            Case &H102
                Return "mouse"
            Case &H106
                Return "keyboard"
        End Select
        Return ""
    End Function

    ''' <summary>Drops input reports the device queued before this search.</summary>
    Friend Function FlushQueue(ByVal hidHandle As SafeFileHandle) As Boolean
        Return HidD_FlushQueue(hidHandle)
    End Function

    ''' <summary>Writes one output report (report ID in index 0) on the write handle.</summary>
    Friend Function WriteOutputReport(ByVal writeHandle As SafeFileHandle, ByVal outputReportBuffer() As Byte) As Boolean
        Dim intWritten As Int32 = 0
        If writeHandle Is Nothing OrElse writeHandle.IsInvalid Then Return False
        Return SafeNativeMethods.WriteFile(writeHandle, outputReportBuffer, outputReportBuffer.Length, intWritten, IntPtr.Zero)
    End Function

    ''' <summary>
    ''' Reads one input report through an overlapped ReadFile on the read handle, waiting at most
    ''' gintUSBWaitTime ms; on a timeout the read is cancelled and success is False.
    ''' </summary>
    Friend Sub ReadInputReport(ByVal hidHandle As SafeFileHandle, ByVal readHandle As SafeFileHandle, ByVal writeHandle As SafeFileHandle, ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, ByRef success As Boolean)
        success = False
        If readHandle Is Nothing OrElse readHandle.IsInvalid Then Exit Sub
        Dim eventObject As IntPtr = SafeNativeMethods.CreateEvent(IntPtr.Zero, False, False, Nothing)
        Dim overlapped As New System.Threading.NativeOverlapped
        overlapped.EventHandle = eventObject
        Dim ptrOverlapped As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(overlapped))
        Dim ptrBuffer As IntPtr = Marshal.AllocHGlobal(readBuffer.Length)
        Try
            Marshal.StructureToPtr(overlapped, ptrOverlapped, False)
            Dim intRead As Int32 = 0
            success = SafeNativeMethods.ReadFile(readHandle, ptrBuffer, readBuffer.Length, intRead, ptrOverlapped)
            If Not success Then
                Select Case SafeNativeMethods.WaitForSingleObject(eventObject, gintUSBWaitTime)
                    Case WAIT_OBJECT_0
                        success = SafeNativeMethods.GetOverlappedResult(readHandle, ptrOverlapped, intRead, False)
                    Case Else
                        SafeNativeMethods.CancelIo(readHandle)
                        success = False
                End Select
            End If
            If success Then Marshal.Copy(ptrBuffer, readBuffer, 0, Math.Min(intRead, readBuffer.Length))
        Finally
            Marshal.FreeHGlobal(ptrBuffer)
            Marshal.FreeHGlobal(ptrOverlapped)
            If eventObject <> IntPtr.Zero Then SafeNativeMethods.CloseHandle(eventObject)
        End Try
    End Sub

End Class
