' Finds a HID reader by vendor and product ID and opens handles to it. It then registers a hidden
' form's window to receive device attach and removal notifications. The constructor runs the first
' search synchronously, and after that tmrFindHid repeats the search every second until the device
' is found. The hidHandle, readHandle and writeHandle fields are shared by the search, Shutdown
' and Dispose. Shutdown runs either when the application exits or when Dispose is called, and it
' closes whichever handles were actually opened.
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports System.IO
Imports System.Runtime.InteropServices

Public Class USBEventArgs
    Inherits EventArgs
    Public device As Integer
    Public version As String
    Public Sub New(_device As Integer, _version As String)
        device = _device
        version = _version
    End Sub
End Class
Public Class USBReader
    Implements IDisposable

#Region "~~~~~Variables and Declarations~~~~~"
#Region "~~~~~Class Variables~~~~~"
    Private tmrUSB As New System.Timers.Timer()
    ''' <summary>
    ''' Interval of 1000 ms. A System.Timers.Timer starts disabled, so it runs only after
    ''' tmrFindHid_Tick enables it.
    ''' </summary>
    Private tmrFindHid As New System.Timers.Timer(1000)
    Private deviceNotificationHandle As IntPtr
    Private exclusiveAccess As Boolean
    Private hidHandle As SafeFileHandle
    Private hidUsage As String
    Private myDeviceDetected As Boolean
    Private myDevicePathName As String
    Private readHandle As SafeFileHandle
    Private writeHandle As SafeFileHandle
    ''' <summary>
    ''' In VB, (64) is the upper bound, so this buffer holds 65 bytes, indices 0 to 64. The same
    ''' applies to outputReportBuffer.
    ''' </summary>
    Private inputReportBuffer(64) As Byte
    Dim outputReportBuffer(64) As Byte
#End Region

    Private MyDeviceManagement As New modHIDDeviceManagement
    Private hidUSBCSN As New modHid
    ''' <summary>
    ''' The window handle of this form is the target for device notifications, so the form must live
    ''' as long as the registration does.
    ''' </summary>
    Private frmUSBX As New Reader
    Private Delegate Sub ReadInputReportDelegate(ByVal hidHandle As SafeFileHandle, ByVal readHandle As SafeFileHandle, ByVal writeHandle As SafeFileHandle, ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, ByRef success As Boolean)
#End Region

#Region "~~~~~Constructors and Destructors~~~~~"
    Public Sub New()
        Startup()

        AddHandler tmrFindHid.Elapsed, AddressOf tmrFindHid_Tick
        AddHandler Application.ApplicationExit, AddressOf OnApplicationExit
        ' Create the form's window handle on the constructing thread, which runs the message loop.
        Dim formHandle As IntPtr = frmUSBX.Handle
        ' Searching now means a reader that is already connected is ready when the constructor
        ' returns. The timer is started only if this first search fails.
        tmrFindHid_Tick(Nothing, Nothing)
    End Sub

    Private Sub Startup()
        Try
            ' This replaces the instance created by the field initializer. A failure here is
            ' reported in a message box prefixed with the method name, the same as in every other
            ' handler in this class.
            hidUSBCSN = New modHid
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & ex.Message)
        End Try
    End Sub
    Private Sub OnApplicationExit(sender As Object, e As EventArgs)
        Try
            Shutdown()
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & ex.Message)
        End Try
        ' The handlers are removed after Shutdown, so a timer tick that fires later no longer
        ' reaches FindTheHid.
        RemoveHandler tmrFindHid.Elapsed, AddressOf tmrFindHid_Tick
        RemoveHandler Application.ApplicationExit, AddressOf OnApplicationExit
    End Sub
    Private Sub Shutdown()
        Try
            ' Each handle is checked for Nothing as well as IsInvalid, because a handle is only
            ' assigned once the search gets that far.
            If hidHandle IsNot Nothing AndAlso Not hidHandle.IsInvalid Then
                hidHandle.Close()
            End If
            If readHandle IsNot Nothing AndAlso Not readHandle.IsInvalid Then
                readHandle.Close()
            End If
            If writeHandle IsNot Nothing AndAlso Not writeHandle.IsInvalid Then
                writeHandle.Close()
            End If
            MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & ex.Message)
        End Try
    End Sub
#End Region

#Region "~~~~~USB FIND Devices~~~~~"
    ''' <summary>
    ''' Adds arrByte(1) through arrByte(intSize), skipping index 0, and keeps the low byte of the
    ''' total. For example, &amp;H80 + &amp;H90 + &amp;H10 = &amp;H120, which returns &amp;H20.
    ''' intSize must not exceed the array's upper bound. The UInt16 total holds up to 257 bytes of
    ''' &amp;HFF.
    ''' </summary>
    Function CalcChecksum(ByVal intSize As Integer, ByVal arrByte() As Byte) As Byte
        Dim intIndex As Integer
        Dim checks As UInt16 = 0
        For intIndex = 1 To intSize
            checks += arrByte(intIndex)
        Next intIndex
        Return CByte(checks And &HFF)
    End Function
    Private Function FindTheHid() As Boolean
        Dim devicePathName(127) As String
        Dim hidGuid As System.Guid
        Dim deviceIndex As Integer
        Dim PID As Integer = 63895
        Dim VID As Integer = 1240 '0x04D8

        Try
            myDeviceDetected = False
            modHid.HidD_GetHidGuid(hidGuid)
            If (MyDeviceManagement.FindDeviceFromGuid(hidGuid, devicePathName)) Then
                deviceIndex = 0
                Do
                    ' Opening with access 0 lets HidD_GetAttributes read the vendor and product
                    ' IDs without requesting read or write rights on the device.
                    hidHandle = HID_FileIO.SafeNativeMethods.CreateFile( _
                        devicePathName(deviceIndex), _
                        0, _
                        FileShare.Read Or FileShare.Write, _
                        IntPtr.Zero, _
                        FileMode.Open, _
                        0, _
                        0)
                    If (Not hidHandle.IsInvalid) Then
                        ' The HID API requires the Size member to be set before HidD_GetAttributes
                        ' fills in the structure.
                        hidUSBCSN.DeviceAttributes.Size = Marshal.SizeOf(hidUSBCSN.DeviceAttributes)
                        If (modHid.HidD_GetAttributes(hidHandle, hidUSBCSN.DeviceAttributes)) Then
                            If (hidUSBCSN.DeviceAttributes.VendorID = VID And hidUSBCSN.DeviceAttributes.ProductID = PID) Then
                                myDeviceDetected = True
                                myDevicePathName = devicePathName(deviceIndex)
                            Else
                                ' Only a handle whose IDs match stays open in hidHandle. Every
                                ' other handle that opened is closed here.
                                hidHandle.Close()
                            End If
                        Else
                            hidHandle.Close()
                        End If
                    End If
                    ' The loop stops at the first match. Without a match, it runs to the end of
                    ' the path array.
                    deviceIndex += 1
                Loop Until (myDeviceDetected) Or (deviceIndex = devicePathName.Length)
            End If

            If (myDeviceDetected) Then
                ' Register to receive notifications if the device is removed or attached.

                Dim success As Boolean = MyDeviceManagement.RegisterForDeviceNotifications(myDevicePathName, frmUSBX.Handle, hidGuid, deviceNotificationHandle)

                ' Get the device's capablities.
                hidUSBCSN.Capabilities = hidUSBCSN.GetDeviceCapabilities(hidHandle)

                ' The read and write handles are opened only if notification registration
                ' succeeded. Otherwise the device still counts as detected but has no I/O handles.
                If (success) Then

                    ' Find out if the device is a system mouse or keyboard.
                    hidUsage = hidUSBCSN.GetHidUsage(hidUSBCSN.Capabilities)

                    ' Get a handle to the device for the overlapped ReadFile() to return

                    readHandle = HID_FileIO.SafeNativeMethods.CreateFile(myDevicePathName, GENERIC_READ, _
                                FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                                IntPtr.Zero, OPEN_EXISTING, FILE_FLAG_OVERLAPPED, 0)

                    ' When the overlapped read handle cannot be opened, exclusiveAccess is set and
                    ' no write handle is created.
                    If (readHandle.IsInvalid) Then
                        exclusiveAccess = True
                    Else
                        writeHandle = HID_FileIO.SafeNativeMethods.CreateFile(myDevicePathName, GENERIC_WRITE, _
                                        FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                                        IntPtr.Zero, OPEN_EXISTING, 0, 0)

                        ' Discards any input reports already buffered, so later reads start from
                        ' fresh data.
                        hidUSBCSN.FlushQueue(readHandle)
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & ex.Message)
        End Try
        ' Returns True once the IDs match, even if opening the read or write handle failed
        ' afterwards.
        Return myDeviceDetected
    End Function
    Private Sub tmrFindHid_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The timer is disabled during the search so ticks do not overlap. If the device is
        ' absent, FindTheHid returns False and the timer is re-enabled, so the next search runs
        ' 1000 ms later.
        tmrFindHid.Enabled = False
        Try
            tmrFindHid.Enabled = Not FindTheHid()
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & ex.Message)
        End Try
    End Sub
#End Region


#Region "~~~~~USB Devices Dispose~~~~~"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Handles are closed here through Shutdown, as they are on ApplicationExit. disposedValue is
        ' set even when disposing is False.
        If Not Me.disposedValue Then
            If disposing Then
                ' Removing this handler stops Shutdown from running a second time when the
                ' application exits after Dispose.
                RemoveHandler Application.ApplicationExit, AddressOf OnApplicationExit
                Shutdown()
                frmUSBX.Dispose()
                tmrFindHid.Dispose()
                tmrUSB.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
