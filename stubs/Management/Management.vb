' Stands in for the WMI classes of System.Management that the client uses (under Mono every one of
' them throws NotImplementedException, WqlEventQuery and ManagementObjectSearcher already in their
' constructors). WMI's classes are answered from Linux's own device lists:
'  - Win32_SerialPort: the serial ports in /sys/class/tty (a port whose "type" is 0 is not fitted);
'    Name "<product> (/dev/ttyX)" so that the text in brackets is the port to open, PNPDeviceID
'    "USB\VID_xxxx&PID_xxxx\<serial>" for a port on USB (else the port's path under /sys/devices).
'  - Win32_DeviceChangeEvent: the device nodes in /dev, looked at every second; EventType 2 (arrival)
'    is raised when a node appears, 3 (removal) when one goes.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ObjectQuery
        Public Property QueryString As String

        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub

        ''' <summary>The WMI class after FROM.</summary>
        Friend ReadOnly Property ClassName As String
            Get
                Return Regex.Match(QueryString, "\bFROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            End Get
        End Property
    End Class

    Public Class WqlEventQuery
        Inherits ObjectQuery

        Public Sub New(ByVal query As String)
            MyBase.New(query)
        End Sub
    End Class

    Public Class PropertyData
        Public Property Value As Object
    End Class

    Public Class PropertyDataCollection
        Inherits Dictionary(Of String, PropertyData)

        Friend Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Friend Sub subSet(ByVal strName As String, ByVal objValue As Object)
            Me(strName) = New PropertyData With {.Value = objValue}
        End Sub
    End Class

    Public Class ManagementObject
        Public ReadOnly Property Properties As New PropertyDataCollection
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)

        Friend Sub New(ByVal list As IList(Of ManagementObject))
            MyBase.New(list)
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly mQuery As ObjectQuery

        Public Sub New(ByVal scope As String, ByVal queryString As String)
            mQuery = New ObjectQuery(queryString)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If Not mQuery.ClassName.Equals("Win32_SerialPort", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("WMI class " & mQuery.ClassName & " is not answered on this system.")
            Dim list As New List(Of ManagementObject)
            If Not Directory.Exists("/sys/class/tty") Then Return New ManagementObjectCollection(list)
            For Each strTty In Directory.GetDirectories("/sys/class/tty")
                If Not Directory.Exists(Path.Combine(strTty, "device")) OrElse fnRead(strTty, "type") = "0" Then Continue For
                Dim strPort As String = "/dev/" & Path.GetFileName(strTty)
                ' The USB device of the port: the nearest folder up from the port's that has idVendor.
                Dim strDevice As String = fnRealPath(Path.Combine(strTty, "device"))
                Dim strUsb As String = strDevice
                While strUsb IsNot Nothing AndAlso Not File.Exists(Path.Combine(strUsb, "idVendor"))
                    strUsb = Path.GetDirectoryName(strUsb)
                End While
                Dim obj As New ManagementObject
                If strUsb Is Nothing Then
                    obj.Properties.subSet("Name", "Communications Port (" & strPort & ")")
                    obj.Properties.subSet("PNPDeviceID", strDevice.Replace("/sys/devices/", "").ToUpperInvariant)
                Else
                    obj.Properties.subSet("Name", If(fnRead(strUsb, "product"), "USB Serial Device") & " (" & strPort & ")")
                    obj.Properties.subSet("PNPDeviceID", ("USB\VID_" & fnRead(strUsb, "idVendor") & "&PID_" & fnRead(strUsb, "idProduct") & "\" & fnRead(strUsb, "serial")).ToUpperInvariant)
                End If
                list.Add(obj)
            Next
            Return New ManagementObjectCollection(list)
        End Function

        Private Shared Function fnRead(ByVal strFolder As String, ByVal strFile As String) As String
            Dim strPath As String = Path.Combine(strFolder, strFile)
            Return If(File.Exists(strPath), File.ReadAllText(strPath).Trim, Nothing)
        End Function

        Private Declare Function realpath Lib "libc" (ByVal path As String, ByVal resolved As Byte()) As IntPtr

        ''' <summary>The folder a sysfs link leads to (.NET's path functions do not follow links).</summary>
        Private Shared Function fnRealPath(ByVal strLink As String) As String
            Dim buf(4095) As Byte
            realpath(strLink, buf)
            Return Text.Encoding.UTF8.GetString(buf, 0, Array.IndexOf(buf, CByte(0)))
        End Function
    End Class

    Public Class EventArrivedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub EventArrivedEventHandler(ByVal sender As Object, ByVal e As EventArrivedEventArgs)

    Public Class ManagementEventWatcher
        Public Event EventArrived As EventArrivedEventHandler

        ''' <summary>The EventType the query asks for ("2" arrival, "3" removal, "" both).</summary>
        Private ReadOnly mType As String
        Private mTimer As Threading.Timer
        Private mNodes As HashSet(Of String)

        Public Sub New(ByVal query As WqlEventQuery)
            If Not query.ClassName.Equals("Win32_DeviceChangeEvent", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("WMI event class " & query.ClassName & " is not answered on this system.")
            mType = Regex.Match(query.QueryString, "EventType\s*=\s*(\d+)", RegexOptions.IgnoreCase).Groups(1).Value
        End Sub

        Public Sub Start()
            mNodes = fnNodes()
            mTimer = New Threading.Timer(AddressOf subLook, Nothing, 1000, 1000)
        End Sub

        Public Sub [Stop]()
            If mTimer IsNot Nothing Then mTimer.Dispose()
            mTimer = Nothing
        End Sub

        Private Shared Function fnNodes() As HashSet(Of String)
            Return New HashSet(Of String)(If(Directory.Exists("/dev"), Directory.GetFileSystemEntries("/dev"), {}))
        End Function

        ''' <summary>Raises the event when nodes came (EventType 2) or went (3) since the last look, as the query asks.</summary>
        Private Sub subLook(ByVal state As Object)
            Dim nodes As HashSet(Of String) = fnNodes()
            Dim blnArrived As Boolean = nodes.Except(mNodes).Any, blnRemoved As Boolean = mNodes.Except(nodes).Any
            mNodes = nodes
            If mTimer IsNot Nothing AndAlso ((blnArrived AndAlso mType <> "3") OrElse (blnRemoved AndAlso mType <> "2")) Then RaiseEvent EventArrived(Me, New EventArrivedEventArgs)
        End Sub
    End Class

End Namespace
