Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

Namespace HID_FileIO

    ''' <summary>
    ''' kernel32 file and event calls the reader's HID handles go through (CreateFile on the device
    ''' path, overlapped ReadFile for input reports, WriteFile for output reports).
    ''' </summary>
    Friend NotInheritable Class SafeNativeMethods

        ''' <summary>
        ''' The reader's HID device is opened here by its device path. Combining
        ''' FILE_FLAG_OVERLAPPED with the share flags lets reads be waited on with a timeout while
        ''' other handles to the same device stay open.
        ''' </summary>
        Friend Declare Auto Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As String, ByVal dwDesiredAccess As Int32, ByVal dwShareMode As Int32, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Int32, ByVal dwFlagsAndAttributes As Int32, ByVal hTemplateFile As Int32) As SafeFileHandle

        ''' <summary>
        ''' Returns a raw event handle rather than a SafeHandle, so the caller must release it with
        ''' CloseHandle.
        ''' </summary>
        Friend Declare Auto Function CreateEvent Lib "kernel32.dll" (ByVal SecurityAttributes As IntPtr, ByVal bManualReset As Boolean, ByVal bInitialState As Boolean, ByVal lpName As String) As IntPtr

        ''' <summary>
        ''' On a handle opened with FILE_FLAG_OVERLAPPED, ReadFile can return False while the read
        ''' is still pending; the caller then waits on the event and collects the byte count with
        ''' GetOverlappedResult.
        ''' </summary>
        Friend Declare Function ReadFile Lib "kernel32.dll" (ByVal hFile As SafeFileHandle, ByVal lpBuffer As IntPtr, ByVal nNumberOfBytesToRead As Int32, ByRef lpNumberOfBytesRead As Int32, ByVal lpOverlapped As IntPtr) As Boolean

        Friend Declare Function WriteFile Lib "kernel32.dll" (ByVal hFile As SafeFileHandle, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Int32, ByRef lpNumberOfBytesWritten As Int32, ByVal lpOverlapped As IntPtr) As Boolean

        ''' <summary>
        ''' The result is compared against WAIT_OBJECT_0 (the event was signalled) and WAIT_TIMEOUT
        ''' (the interval ran out).
        ''' </summary>
        Friend Declare Function WaitForSingleObject Lib "kernel32.dll" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Int32) As Int32

        Friend Declare Function GetOverlappedResult Lib "kernel32.dll" (ByVal hFile As SafeFileHandle, ByVal lpOverlapped As IntPtr, ByRef lpNumberOfBytesTransferred As Int32, ByVal bWait As Boolean) As Boolean

        ''' <summary>
        ''' Cancels the I/O this thread still has pending on the handle, so a timed-out read does
        ''' not stay outstanding.
        ''' </summary>
        Friend Declare Function CancelIo Lib "kernel32.dll" (ByVal hFile As SafeFileHandle) As Boolean

        Friend Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    End Class

    Friend Module FileIOApiConstants
        Friend Const FILE_FLAG_OVERLAPPED As Int32 = &H40000000
        Friend Const FILE_SHARE_READ As Int32 = &H1
        Friend Const FILE_SHARE_WRITE As Int32 = &H2
        ''' <summary>
        ''' The hex literal does not fit a positive Int32, so it is stored as a negative value with
        ''' the same bit pattern that Win32 expects.
        ''' </summary>
        Friend Const GENERIC_READ As Int32 = &H80000000
        Friend Const GENERIC_WRITE As Int32 = &H40000000
        Friend Const OPEN_EXISTING As Int32 = 3
        Friend Const WAIT_TIMEOUT As Int32 = &H102
        Friend Const WAIT_OBJECT_0 As Int32 = 0
    End Module

End Namespace
