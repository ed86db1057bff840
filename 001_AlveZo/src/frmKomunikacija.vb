Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO.Ports
Imports System.Runtime.Serialization.Formatters.Binary
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both TCP clients are closed before the designer components are released. The Finally
        ' block runs the base form's Dispose even if closing a client throws.
        Try
            If Not IsNothing(tcpclientEvents) Then
                tcpclientEvents.Close()
            End If
            If Not IsNothing(tcpClientLargeData) Then
                tcpClientLargeData.Close()
            End If
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrEvents = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tmrEvents
        '
        Me.tmrEvents.Interval = 1
        '
        'frmKomunikacija
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(55, 40)
        Me.ControlBox = False
        Me.ForeColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKomunikacija"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' The timer's interval is set to 1 millisecond in InitializeComponent.
    ''' </summary>
    Friend WithEvents tmrEvents As System.Windows.Forms.Timer

    Dim Q As String
    Dim m_strID As String
    ''' <summary>
    ''' This is the event channel. It carries the login exchange and the table requests, and it
    ''' connects to gstrPortEventi.
    ''' </summary>
    Dim tcpclientEvents As TcpClient
    Dim streamEvents As NetworkStream
    ''' <summary>
    ''' This is the large-data channel. Its port, gintPortLargeData, arrives in the authorization
    ''' reply, so it can only be opened after fnAuthorizationEventChannel succeeds.
    ''' </summary>
    Dim tcpClientLargeData As TcpClient
    Dim streamLargeData As NetworkStream
    Dim intMessageLength As Integer
    Dim intMessageLengthLargeData As Integer
    ''' <summary>
    ''' This holds the four bytes of the length that follows the start marker of each framed message
    ''' from the server. BitConverter.ToInt32 turns them into intMessageLength.
    ''' </summary>
    Private ReadOnly arrMessageLength(3) As Byte
    Private ReadOnly arrMessageLengthLargeData(3) As Byte
    ''' <summary>
    ''' This receives the payload of one framed message. It is resized to the announced length
    ''' before reading and then replaced by its decrypted form.
    ''' </summary>
    Dim arrEventFromServer() As Byte
    Dim arrEventFromServerLargeData() As Byte
    Dim inDataRowSize As Integer

    Dim intEvents_Tick As Integer
    Dim intLargeData_TickX As Integer
    Dim lngEventTimer As Long
    ''' <summary>
    ''' The wait times are multiples of glngSekundaTick, added to Now.Ticks to form deadlines.
    ''' </summary>
    ReadOnly lngEventWaitTime As Long = 2 * glngSekundaTick
    Dim ArrivedDataEvents As Integer
    Dim lngBeaconTimer As Long
    ''' <summary>
    ''' fnConnect adds this to Now.Ticks to set lngBeaconTimer once the tables have loaded
    ''' successfully.
    ''' </summary>
    ReadOnly lngBeaconWaitTime As Long = 120 * glngSekundaTick

    Dim intEventO As Integer
    Dim intControllerO As Integer
    Dim intUserO As Integer
    Dim intDoorO As Integer
    Dim uintIDO As UInteger
    Dim intReaderO As Integer
    Dim intFIO As Integer
    Dim intFOO As Integer
    Dim intPortalO As Integer
    Dim strServerVersion As String
    Friend ServerVersion As Version
    Dim imgO As Image

    ''' <summary>
    ''' The form is hidden as soon as it loads. Together with the borderless, minimized 55x40 layout
    ''' from InitializeComponent, it is never visible while it holds the connection state.
    ''' </summary>
    Private Sub frmKomunikacija_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Hide()
    End Sub

    ''' <summary>
    ''' This runs the whole connection sequence in order. It tears down old connections, opens the
    ''' event channel, authorizes, opens the large-data channel on the port returned by
    ''' authorization, restores cached table dates, and then loads the tables. It returns True only
    ''' if every step succeeds and no disconnect was requested along the way.
    ''' </summary>
    Friend Function fnConnect() As Boolean
        ' HID_Rockey is reset so that a value from an earlier session does not remain if this
        ' connection fails before the authorization reply sets it again.
        HID_Rockey = 0
        ' Streams and clients of both channels are closed and set to Nothing. Later IsNothing
        ' checks and the connect helpers then start from an empty state on every reconnect.
        If Not IsNothing(streamEvents) Then
            streamEvents.Close()
            streamEvents.Dispose()
            streamEvents = Nothing
        End If
        If Not IsNothing(tcpclientEvents) Then
            tcpclientEvents.Close()
            tcpclientEvents = Nothing
        End If

        If Not IsNothing(streamLargeData) Then
            streamLargeData.Dispose()
            streamLargeData.Close()
            streamLargeData = Nothing
        End If

        If Not IsNothing(tcpClientLargeData) Then
            tcpClientLargeData.Close()
            tcpClientLargeData = Nothing
        End If

        ' Every cached global table is dropped so that no data from a previous server or session
        ' survives the new connection.
        gdtUsers = Nothing
        gdtDepartments = Nothing
        gdtWorkgroups = Nothing
        gdtShifts = Nothing
        gdtAreas = Nothing
        gdtSites = Nothing
        gdtReaders = Nothing
        gdtWiegand = Nothing
        gdtAL = Nothing
        gdtHolidaysTA = Nothing
        gdtFO = Nothing
        gdtFI = Nothing
        gdtDoors = Nothing
        gdtOperators = Nothing
        gdtControlers = Nothing
        gdtTZ = Nothing
        gdtHolidays = Nothing
        gdtRType = Nothing
        gdtSistem = Nothing
        gdtPortals = Nothing
        gdtPrinters = Nothing
        gdtTasks = Nothing
        gdtReports = Nothing
        gdtMaps = Nothing
        gdtMapDetails = Nothing
        gdtDesktopRType = Nothing
        gdtGAPB = Nothing

        CustomEncryption = New EncryptionSetting

        Try
            frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_Connecting

            ' Each attempt by fnZapaliKomunikacijaEventi waits up to three glngSekundaTick
            ' periods. The loop retries until one succeeds or gblnDisconnect or gblnKRAJ becomes
            ' set. DoEvents keeps the UI processing messages between attempts.
            Do
                Thread.Sleep(1)
                Application.DoEvents()
            Loop While Not gblnDisconnect AndAlso Not gblnKRAJ AndAlso Not fnZapaliKomunikacijaEventi()

            ' The flags are checked again because the loop above also ends when they are set, not
            ' only on a successful connection.
            If gblnDisconnect Or gblnKRAJ Then Return False

            frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_TCP_Connected

            ' Authorization must come before the large-data connection, because it fills AESKey,
            ' gintPortLargeData and strServerVersion, which the later steps use.
            If Not fnAuthorizationEventChannel() Then
                Dim frmNotificationObr As New frmNotification(NotificationType.error, My.Resources.ServerRefusedConnection, NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 446
                frmNotificationObr.ShowDialog()

                Return False
            End If


            If gblnDisconnect Or gblnKRAJ Then Return False

            frmMain.tssEventsConnected.Text = My.Resources.ConnectingDataChannel

            ' This is the same retry pattern as for the event channel, now aimed at the port
            ' received during authorization.
            Do
                Thread.Sleep(1)
                Application.DoEvents()
            Loop While Not gblnDisconnect AndAlso Not gblnKRAJ AndAlso Not fnZapaliKomunikacijaLargeData()

            If gblnDisconnect Or gblnKRAJ Then Return False

            frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_Connected + "  V." + strServerVersion

            ' All local table dates are zeroed first. Without a cache file, every table whose
            ' server date is not zero will differ and be requested.
            For i = 0 To gintBrojNaTabeliVoBazaMinusEden
                garrTablesLocalDate(i) = 0
            Next

            ' The cache lives in a folder named after the selected server under the application
            ' directory. Tables.tmr holds garrTablesLocalDate serialized with BinaryFormatter. An
            ' existing file replaces the zeroed dates; otherwise a new file is written holding the
            ' zeros.
            If gblnUseCache Then
                Dim strServerFilePath As String = My.Application.Info.DirectoryPath & "\Servers\" & frmMain.tsmiServerName.Text

                If Not Directory.Exists(strServerFilePath) Then
                    Directory.CreateDirectory(strServerFilePath)
                End If
                strServerFilePath = strServerFilePath & "\" & "Tables.tmr"


                If File.Exists(strServerFilePath) Then
                    Using fs As New FileStream(strServerFilePath, FileMode.Open)
                        Dim f As New BinaryFormatter

                        garrTablesLocalDate = f.Deserialize(fs)
                    End Using
                Else
                    Using fs As New FileStream(strServerFilePath, FileMode.OpenOrCreate)
                        Dim f As New BinaryFormatter

                        f.Serialize(fs, garrTablesLocalDate)
                    End Using
                End If
            End If
            ' The beacon deadline is armed only after all tables have loaded.
            If fnLoadTablesAtStartup() Then
                lngBeaconTimer = Now.Ticks + lngBeaconWaitTime
                Return True
            Else
                ' No error dialog is shown when the failure came from a requested disconnect.
                If gblnDisconnect Then
                Else
                    Dim frmNotificationObr As New frmNotification(NotificationType.error, My.Resources.DatatablesNotRecieved, NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 512
                    frmNotificationObr.ShowDialog()
                End If

                Return False
            End If
        Catch ex As Exception
            ' Any unexpected exception is reported and the connection is torn down through
            ' subDisconnect, so the caller receives False with nothing left half open.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            subDisconnect()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This makes a single connection attempt on the event channel and returns whether it connected
    ''' within the deadline. fnConnect calls it repeatedly.
    ''' </summary>
    Public Function fnZapaliKomunikacijaEventi() As Boolean
        '*****
        Dim lngLocalCurrentEventTick As Long
        Dim lngEndTimer As Long
        '*****
        Try
            ' The receive buffer is set to 1 MiB (1048576 bytes).
            tcpclientEvents = New System.Net.Sockets.TcpClient With {.ReceiveBufferSize = 1048576}
            tcpclientEvents.BeginConnect(gstrServerIPAddress, gstrPortEventi, AddressOf OnConnect, tcpclientEvents)

            ' Connected is polled with short sleeps until the deadline, three glngSekundaTick
            ' periods past now, passes.
            lngEndTimer = (Now.Ticks) + (3 * glngSekundaTick)
            Do

                Thread.Sleep(1)
                Application.DoEvents()
                If tcpclientEvents.Connected Then
                    Exit Do
                End If

                lngLocalCurrentEventTick = Now.Ticks
            Loop While lngLocalCurrentEventTick <= lngEndTimer

            ' On a timeout the client is closed and cleared so the next retry builds a new
            ' TcpClient.
            If tcpclientEvents.Connected = False Then
                tcpclientEvents.Close()
                tcpclientEvents = Nothing
                Return False
            End If
            streamEvents = tcpclientEvents.GetStream()

            ' Read and write timeouts are in milliseconds, so a blocking read on this stream gives
            ' up after three seconds.
            streamEvents.ReadTimeout = 3000
            streamEvents.WriteTimeout = 2000

            Return True
        Catch
            If Not IsNothing(tcpclientEvents) Then tcpclientEvents.Close()
            tcpclientEvents = Nothing
            streamEvents = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This sends the login message on the event channel and parses the framed, encrypted reply. On
    ''' success it stores the session key, the large-data port, the server version, table dates and
    ''' the controllers name. It returns False on any rejection, version mismatch, malformed frame
    ''' or exception.
    ''' </summary>
    Public Function fnAuthorizationEventChannel() As Boolean
        '*****
        Dim lngLocalCurrentEventTick As Long
        Dim lngEndTimer As Long
        '*****
        Try
            ' The request starts with the two entries 0 and 28 and is followed by the login
            ' fields.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(0)
            glistMessageForServer.Add(28)

            ' Each string is sent as its UTF-8 byte count followed by the bytes. For example, a
            ' five-character ASCII name adds the entry 5 and then five bytes.
            Dim bName() As Byte = System.Text.Encoding.UTF8.GetBytes(gstrLoginName)
            glistMessageForServer.Add(bName.Length)
            glistMessageForServer.AddRange(bName)

            Dim bPassword() As Byte = System.Text.Encoding.UTF8.GetBytes(gstrLoginPassword)
            glistMessageForServer.Add(bPassword.Length)
            glistMessageForServer.AddRange(bPassword)

            Dim bComputerName() As Byte = System.Text.Encoding.UTF8.GetBytes(My.Computer.Name)
            glistMessageForServer.Add(bComputerName.Length)
            glistMessageForServer.AddRange(bComputerName)

            ' The client version is appended as its four components in Major, Minor, Build,
            ' Revision order.
            glistMessageForServer.Add(My.Application.Info.Version.Major)
            glistMessageForServer.Add(My.Application.Info.Version.Minor)
            glistMessageForServer.Add(My.Application.Info.Version.Build)
            glistMessageForServer.Add(My.Application.Info.Version.Revision)

            ' The message is built with AES_KEY_Predefined. The session key AESKey only becomes
            ' known from this exchange's reply.
            glistMessageForServer = fnCreateMessage(glistMessageForServer, AES_KEY_Predefined)


            streamEvents.Write(glistMessageForServer.ToArray(), 0, glistMessageForServer.Count)


            ' This waits up to ten glngSekundaTick periods for more than four bytes to be
            ' available, which is enough for the start marker and the length field.
            lngEndTimer = (Now.Ticks) + (10 * glngSekundaTick)
            Do

                Application.DoEvents()
                Thread.Sleep(1)
                If tcpclientEvents.Available > 4 Then Exit Do

                lngLocalCurrentEventTick = Now.Ticks
            Loop While lngLocalCurrentEventTick <= lngEndTimer

            If tcpclientEvents.Available < 5 Then
                Return False
            End If

            ' A reply frame is the byte 33, a four-byte length, the encrypted payload of that
            ' length, and a closing byte 10. Any other first byte rejects the login.
            If streamEvents.ReadByte = 33 Then
                streamEvents.Read(arrMessageLength, 0, 4)
                intMessageLength = BitConverter.ToInt32(arrMessageLength, 0)
            Else
                Return False
            End If
            If intMessageLength <= 0 Then
                Return False
            End If
            ' This waits until the payload plus its closing byte are available. For example, a
            ' length of 40 needs at least 41 available bytes.
            If tcpclientEvents.Available < intMessageLength + 1 Then
                lngEndTimer = (Now.Ticks) + (10 * glngSekundaTick)
                Do
                    Application.DoEvents()
                    Thread.Sleep(1)
                Loop While tcpclientEvents.Available < intMessageLength + 1 AndAlso Now.Ticks <= lngEndTimer
            End If

            If tcpclientEvents.Available > intMessageLength Then
                Array.Resize(arrEventFromServer, intMessageLength)
                streamEvents.Read(arrEventFromServer, 0, intMessageLength)

                ' The closing byte must be 10 before the payload is decrypted. Otherwise the reply
                ' is discarded.
                If streamEvents.ReadByte = 10 Then
                    arrEventFromServer = fnDecrypt(arrEventFromServer, AES_KEY_Predefined)


                    ' Byte 0 of the decrypted reply must be 0. Byte 1 then selects rejection,
                    ' success or a major version mismatch.
                    Select Case arrEventFromServer(0)

                        Case 0
                            Select Case arrEventFromServer(1)
                                Case 12   '*****Operator name password  do not match
                                    Dim frmNotificationObr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_InvalidOperatorNamePassword, NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 629
                                    frmNotificationObr.ShowDialog()
                                    Return False
                                Case 11   '*****Operator is already logged in
                                    Dim frmNotificationObr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_OperatorAlreadyLoggedIn, NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 634
                                    frmNotificationObr.ShowDialog()
                                    Return False
                                Case 10      'Operator authorized
                                    ' Bytes 2 to 17 become the session AESKey, which
                                    ' fnLoadTablesAtStartup uses for its requests. Bytes 18 to 21
                                    ' give the large-data port.
                                    Array.ConstrainedCopy(arrEventFromServer, 2, AESKey, 0, 16)
                                    gintPortLargeData = BitConverter.ToInt32(arrEventFromServer, 18)

                                    frmMain.tsslLogin.Text = gstrLoginName

                                    ' Bytes 22 to 25 are the server's Major, Minor, Build and
                                    ' Revision.
                                    ServerVersion = New Version(arrEventFromServer(22), arrEventFromServer(23), arrEventFromServer(24), arrEventFromServer(25))
                                    strServerVersion = ServerVersion.ToString()


                                    ' Minor versions must be equal. Either mismatch shows a
                                    ' non-modal notice and returns False, so fnConnect stops
                                    ' before opening the data channel.
                                    If My.Application.Info.Version.Minor < ServerVersion.Minor Then
                                        Dim frmNotificationObr As New frmNotification(NotificationType.information, My.Resources.VersionMismatch_MinorVer_UpdateClient + vbNewLine + vbNewLine + My.Resources.VersionMismatch_ClientVersion + " " + My.Application.Info.Version.ToString() + vbNewLine + "***************************" + vbNewLine + My.Resources.VersionMismatch_ServerVersion + " " + ServerVersion.ToString() + vbNewLine + "***************************", NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 663
                                        frmNotificationObr.Show()
                                        Return False
                                    ElseIf My.Application.Info.Version.Minor > ServerVersion.Minor Then
                                        Dim frmNotificationObr As New frmNotification(NotificationType.information, My.Resources.VersionMismatch_MinorVer_UpdateServer + vbNewLine + vbNewLine + My.Resources.VersionMismatch_ClientVersion + " " + My.Application.Info.Version.ToString() + vbNewLine + "***************************" + vbNewLine + My.Resources.VersionMismatch_ServerVersion + " " + ServerVersion.ToString() + vbNewLine + "***************************", NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 669
                                        frmNotificationObr.Show()
                                        Return False
                                    End If

                                    ' Bytes 26 to 29 are read into HID_Rockey.
                                    HID_Rockey = BitConverter.ToInt32(arrEventFromServer, 26)

                                    ' From offset 30, each table has an 8-byte Double date. For
                                    ' example, with gintBrojNaTabeliVoBazaMinusEden equal to 24,
                                    ' the 25 dates occupy bytes 30 to 229, and the name length
                                    ' starts at 230. Each table index is also queued in
                                    ' glistDataTablesFromServer, whose count sizes the loop in
                                    ' fnLoadTablesAtStartup.
                                    Dim tmpIndex As Integer = 30
                                    glistDataTablesFromServer.Clear()
                                    For i = 0 To gintBrojNaTabeliVoBazaMinusEden
                                        glistDataTablesFromServer.Add(CByte(i))
                                        garrTablesDate(i) = BitConverter.ToDouble(arrEventFromServer, tmpIndex)
                                        tmpIndex += 8
                                    Next


                                    ' After the dates comes a four-byte name length and then that
                                    ' many UTF-8 bytes for gstrControllersName.
                                    Dim intNameLength As Integer = BitConverter.ToInt32(arrEventFromServer, tmpIndex)
                                    tmpIndex += 4

                                    Dim bNameToArray(intNameLength - 1) As Byte
                                    Array.ConstrainedCopy(arrEventFromServer, tmpIndex, bNameToArray, 0, bNameToArray.Length)
                                    tmpIndex += bNameToArray.Length

                                    gstrControllersName = System.Text.Encoding.UTF8.GetString(bNameToArray)

                                    ' The byte after the name is a flag. A non-zero value shows
                                    ' the Stop icon and text for hardware communication; zero
                                    ' shows Start.
                                    If arrEventFromServer(tmpIndex) Then
                                        frmMain.tsmiHardwareCommunication.Image = ilIkoni.Images("Stop")
                                        frmMain.tsmiHardwareCommunication.Text = My.Resources.HardwareCommunicationSTOP
                                    Else
                                        frmMain.tsmiHardwareCommunication.Image = ilIkoni.Images("Start")
                                        frmMain.tsmiHardwareCommunication.Text = My.Resources.HardwareCommunicationSTART
                                    End If
                                    Return True

                                Case 13
                                    ' Bytes 2 to 5 carry the server version. The message depends
                                    ' on which side has the lower major version, but this branch
                                    ' always rejects the login.
                                    ServerVersion = New Version(arrEventFromServer(2), arrEventFromServer(3), arrEventFromServer(4), arrEventFromServer(5))
                                    If My.Application.Info.Version.Major < ServerVersion.Major Then
                                        Dim frmNotificationObr As New frmNotification(NotificationType.information, My.Resources.VersionMismatch_MajorVer_UpdateClient + vbNewLine + vbNewLine + My.Resources.VersionMismatch_ClientVersion + " " + My.Application.Info.Version.ToString() + vbNewLine + "***************************" + vbNewLine + My.Resources.VersionMismatch_ServerVersion + " " + ServerVersion.ToString() + vbNewLine + "***************************", NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 705
                                        frmNotificationObr.Show()
                                    Else
                                        Dim frmNotificationObr As New frmNotification(NotificationType.error, My.Resources.VersionMismatch_MajorVer_UpdateServer + vbNewLine + vbNewLine + My.Resources.VersionMismatch_ClientVersion + " " + My.Application.Info.Version.ToString() + vbNewLine + "***************************" + vbNewLine + My.Resources.VersionMismatch_ServerVersion + " " + ServerVersion.ToString() + vbNewLine + "***************************", NotificationDialogType.OK, False, Nothing)   ' Notification : frmKomunikacija 708
                                        frmNotificationObr.Show()
                                    End If
                                    Return False

                                Case Else
                                    Return False
                            End Select

                        Case Else
                            Return False
                    End Select
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            ' Exceptions are logged as an event row, with the method name, rather than shown in a
            ' dialog, and the login is treated as failed.
            subAddEventToTable(Now,
                               System.Reflection.MethodBase.GetCurrentMethod().Name,
                               ex.Message,
                               0,
                               "",
                               "",
                               -&H38EA7B,
                               -1,
                               Me.Name,
                               0,
                               fnImageToBytesPNG(ilIkoni.Images("Exception")),
                               0)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' This mirrors fnZapaliKomunikacijaEventi for the large-data channel. It connects to the port
    ''' from authorization with a 100 MiB (104857600 byte) receive buffer and makes one attempt per
    ''' call.
    ''' </summary>
    Public Function fnZapaliKomunikacijaLargeData() As Boolean
        '*****
        Dim lngLocalCurrentEventTick As Long
        Dim lngEndTimer As Long
        '*****
        Try
            tcpClientLargeData = New System.Net.Sockets.TcpClient With {.ReceiveBufferSize = 104857600}
            tcpClientLargeData.BeginConnect(gstrServerIPAddress, gintPortLargeData, AddressOf OnConnect, tcpClientLargeData)

            lngEndTimer = (Now.Ticks) + (3 * glngSekundaTick)
            Do

                Thread.Sleep(1)
                Application.DoEvents()
                If tcpClientLargeData.Connected Then
                    Exit Do
                End If

                lngLocalCurrentEventTick = Now.Ticks
            Loop While lngLocalCurrentEventTick <= lngEndTimer

            If tcpClientLargeData.Connected = False Then
                tcpClientLargeData.Close()
                tcpClientLargeData = Nothing
                Return False
            End If
            streamLargeData = tcpClientLargeData.GetStream()

            streamLargeData.ReadTimeout = 3000
            streamLargeData.WriteTimeout = 2000

            Return True
        Catch
            If Not IsNothing(tcpClientLargeData) Then tcpClientLargeData.Close()
            tcpClientLargeData = Nothing
            streamLargeData = Nothing
            Return False
        End Try
    End Function


    ''' <summary>
    ''' This walks the table indexes sent by the server. It loads each one from the local cache when
    ''' its dates allow, and otherwise sends a request on the event channel and reads the reply
    ''' through fnReadLargeDataAtStartup. It then persists the dates and returns whether loading
    ''' ended without a disconnect.
    ''' </summary>
    Public Function fnLoadTablesAtStartup() As Boolean
        Try

            frmMain.pbLoadingTables.Value = 0
            frmMain.pbLoadingTables.Visible = True
            frmMain.pbLoadingTables.Maximum = glistDataTablesFromServer.Count - 1

            ' Table 22 always starts with a local date of 0, so it is never treated as up to date
            ' from an earlier session.
            garrTablesLocalDate(22) = 0

            For i = 0 To glistDataTablesFromServer.Count - 1
                ' Indexes 20 and 21 are skipped entirely and are neither loaded nor requested
                ' here.
                If i = 20 Or i = 21 Then Continue For
                frmMain.pbLoadingTables.Value = i

                ' The loop stops at the first table whose name is X followed by two digits. Later
                ' indexes are not processed.
                If garrTableNames(i) Like "X##" Then Exit For

                If i <> 22 Then
                    ' A table is loaded from cache when its server and local dates match. Index 17
                    ' is always tried from cache.
                    If garrTablesDate(i) = garrTablesLocalDate(i) OrElse i = 17 Then ' Ovaa tabela ne podrzuva prenos na izmeneti/novi vo tabelata. Prenesuvase vo celost.
                        If fnLoadTableFromFile(i) Then
                            subAddEventToTable(Now,
                                               My.Resources.Client,
                                               "Load from cache" + garrTableNames(i),
                                               0,
                                               "",
                                               "",
                                               -32,
                                               -16777216,
                                               Me.Name,
                                               0,
                                               fnImageToBytesPNG(ilIkoni.Images("copy")),
                                               0)

                        Else
                            ' A failed cache load sets the local date to -1. It then differs from
                            ' the server date, so the check below requests the table.
                            garrTablesLocalDate(i) = -1
                        End If
                    End If
                End If
                If garrTablesDate(i) <> garrTablesLocalDate(i) Then
                    ' Table 22 is requested only when table 17 has a non-zero local date.
                    If i <> 22 OrElse garrTablesLocalDate(17) <> 0 Then
                        subAddEventToTable(Now,
                                           My.Resources.Client,
                                           "Receiving..." + garrTableNames(i),
                                           0,
                                           "",
                                           "",
                                           -32,
                                           -16777216,
                                           Me.Name,
                                           0,
                                           fnImageToBytesPNG(ilIkoni.Images("Import")),
                                           0)

                        ' A request is the entry 20 followed by the table index. For table 17 it
                        ' adds the eight bytes of that table's local date.
                        glistMessageForServer.Clear()
                        glistMessageForServer.Add(20)
                        glistMessageForServer.Add(i)
                        If i = 17 Then
                            glistMessageForServer.AddRange(BitConverter.GetBytes(garrTablesLocalDate(i)))
                        ElseIf i = 20 OrElse i = 21 Then
                            glistMessageForServer.Add(gstrLanguageNumber)
                        End If

                        ' Requests are built with the session AESKey obtained during
                        ' authorization, not the predefined key.
                        glistMessageForServer = fnCreateMessage(glistMessageForServer, AESKey)

                        streamEvents.Write(glistMessageForServer.ToArray(), 0, glistMessageForServer.Count)

                        ' A failed read aborts the whole load, and fnConnect then reports that the
                        ' tables were not received.
                        If Not fnReadLargeDataAtStartup() Then
                            Return False
                        End If
                    End If
                    Thread.Sleep(1)
                    Application.DoEvents()
                End If

                If gblnDisconnect Then Exit For

            Next

            ' The dates gathered during this pass are written out, presumably to the same cache
            ' file, so the next connection can skip unchanged tables.
            subZapisiTableDateToFile()

            frmMain.pbLoadingTables.Value = 0
            frmMain.pbLoadingTables.Visible = False

            ' The live events table is emptied once loading completes.
            gdtLiveEvents.Rows.Clear()

            ' A disconnect that interrupts the loop produces False even though no error occurred.
            Return Not gblnDisconnect
        Catch ex As Exception
            subAddEventToTable(Now,
                               System.Reflection.MethodBase.GetCurrentMethod().Name,
                               ex.Message,
                               0,
                               "",
                               "",
                               -&H38EA7B,
                               -1,
                               Me.Name,
                               0,
                               fnImageToBytesPNG(ilIkoni.Images("Exception")),
                               0)
            Return False
        End Try
    End Function

End Class
