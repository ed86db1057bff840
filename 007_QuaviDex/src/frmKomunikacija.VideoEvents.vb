' Forwards access-control events waiting in listVideoEvents to video management servers over HTTP,
' on a BackgroundWorker. The DoWork handler first builds one WebClient with credentials for each
' video-system row. It then loops: it takes the oldest waiting event, maps its camera to a video
' system through gdtCameras and gdtVideoSystems, builds a createEvent URL and sends it
' asynchronously. When a run ends, RunWorkerCompleted starts the worker again as long as
' gdtVideoSystems has rows. The other types declared here are data shapes shared by the partial
' form class.
Imports System.Net.Sockets
Imports System.Threading
Imports System.ComponentModel

Imports System.Media
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports QuaviDex.modMain
Imports QuaviDex.modDatabase
Imports QuaviDex.modHardver
Imports QuaviDex.modBiometrija
Imports System.Security.Permissions
Imports System.Net
Imports System.Net.WebRequestMethods
Imports System.Net.Mail


Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The worker reads and removes only index 0, so events are sent oldest first.
    ''' </summary>
    Friend listVideoEvents As List(Of stVideoEvent)

#Region "System"

    Friend Structure stVideoEvent
        Dim Door As String 'Ulaz na koji je kacen kontroler
        Dim Reader As String 'Citac na kojem se izvrsio dogadjaj
        Dim EventX As Integer 'Event Index
        Dim vreme As Date 'Vreme dogadjaja
        Dim camera As Integer ' Kamera sa koje se preuzima event
        Dim User As String ' Osoba koja izvrsava dogadjaj

    End Structure

#End Region


    ''' <summary>
    ''' Holds what is needed to send to one server; RedBr is the key that links a camera's
    ''' VideoSystem column back to its client.
    ''' </summary>
    Private Structure stVideoSystem

        Friend RedBr As Integer ' Tabela Video Systems
        Friend Baza As String ' http://ip:port/api/createEvent?timestamp=
        Friend Language As String ' Prevod u cijem je stanju sistem

        Friend VideoWebClient As WebClient

    End Structure

    ''' <summary>
    ''' Loops until cancellation is requested, and any exception is rethrown to RunWorkerCompleted,
    ''' which restarts the worker.
    ''' </summary>
    Private Sub bvVideoSystem_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Try


            ' Clients are built once per run, so changes to gdtVideoSystems take effect only after
            ' the worker restarts.
            Dim Sisteli As New List(Of stVideoSystem)

            For Each Sistem As DataRow In gdtVideoSystems.Select("SType IN (" & Join(New Object() {EDeviceList.Videosistem, EDeviceList.XProtectSMC}, ", ") & ")")

                ' A row that fails to convert is skipped by the empty Catch, and its cameras'
                ' events later find no client.
                Try

                    Dim SA As New stVideoSystem

                    SA.RedBr = CInt(Sistem("RedBr"))
                    ' Baza ends with timestamp= so the event time can be appended directly.
                    SA.Baza = "http://" & Sistem("IP").ToString & ":" & Sistem("Port").ToString & "/api/createEvent?timestamp="
                    ' Language names the gdtEvents column that holds caption text; for example,
                    ' LanguageX 2 gives column L2.
                    SA.Language = "L" & Sistem("LanguageX").ToString

                    SA.VideoWebClient = New WebClient
                    SA.VideoWebClient.Credentials = New System.Net.NetworkCredential(Sistem("VLogin").ToString, Sistem("VPassword").ToString)

                    Sisteli.Add(SA)

                Catch
                End Try

            Next

            While (Not bvVideoSystem.CancellationPending)

                If listVideoEvents.Count > 0 Then
                    ' Caps the backlog: with 1001 events waiting, the oldest 500 are dropped and
                    ' 501 remain.
                    If listVideoEvents.Count > 1000 Then
                        listVideoEvents.RemoveRange(0, 500)
                    End If

                    Dim CurrentVEvent As stVideoEvent = listVideoEvents(0)

                    Dim Camera As DataRow = gdtCameras.Rows.Find(CurrentVEvent.camera)

                    If Not Camera Is Nothing Then

                        Dim Sistem As DataRow = gdtVideoSystems.Rows.Find(CInt(Camera("VideoSystem")))

                        If Not Sistem Is Nothing Then

                            Dim CVC As stVideoSystem

                            ' Find on a list of structures returns an empty stVideoSystem when
                            ' nothing matches, which is why the next check tests VideoWebClient.
                            CVC = Sisteli.Find(Function(x) x.RedBr = CInt(Sistem("RedBr")))

                            If Not CVC.VideoWebClient Is Nothing Then

                                Dim adr As String = CVC.Baza & Format(CurrentVEvent.vreme, "yyyy-MM-ddTHH:mm:ssZ")

                                ' Events 40 to 65 are labelled by reader and user, and the listed
                                ' door events by door; any other index is still sent with only the
                                ' timestamp.
                                Select Case listVideoEvents(0).EventX
                                    Case 40 To 65
                                        adr = adr & "&source=" & Uri.EscapeDataString(CurrentVEvent.Reader)
                                        adr = adr & "&caption=" & Uri.EscapeDataString(CurrentVEvent.Reader & ": " & CurrentVEvent.User & ": " & gdtEvents.Rows.Find(CurrentVEvent.EventX)(CVC.Language).ToString)
                                        adr = adr & "&metadata={""cameraRefs"":[""" & Camera("ID").ToString & """]}" 'PRO12696 Dodao kameru preko koje je izasao snapshot sa istim ID-jem, kao i na dogadjaj. Da ih asocira
                                        adr = adr & "&state=Inactive" ' &, PRO12696 Dodao je state = Inactive jer se vise ovakvi dogadjaji ne prikazuju kao lampici

                                    Case 128 To 131, 133, 136 To 138, 150 To 154, 132

                                        adr = adr & "&source=" & Uri.EscapeDataString(CurrentVEvent.Door)
                                        adr = adr & "&caption=" & Uri.EscapeDataString(CurrentVEvent.Door & ": " & gdtEvents.Rows.Find(CurrentVEvent.EventX)(CVC.Language).ToString)
                                        adr = adr & "&metadata={""cameraRefs"":[""" & Camera("ID").ToString & """]}" 'PRO12696 Dodao kameru preko koje je izasao snapshot sa istim ID-jem, kao i na dogadjaj. Da ih asocira
                                        adr = adr & "&state=Inactive" ' &, PRO12696 Dodao je state = Inactive jer se vise ovakvi dogadjaji ne prikazuju kao lampici

                                End Select

                                ' A WebClient runs one async call at a time, so this polls every 5
                                ' ms until the previous request finishes; the response text is not
                                ' read.
                                While CVC.VideoWebClient.IsBusy
                                    Thread.Sleep(5)
                                End While

                                CVC.VideoWebClient.DownloadStringAsync(New Uri(adr))
                            End If

                        End If
                    End If

                    ' The head is removed whether or not it was sent, so events with an unknown
                    ' camera or system are discarded.
                    listVideoEvents.RemoveAt(0)

                End If

                ' Sleeps only when the list is empty, so a backlog drains without pauses.
                If listVideoEvents.Count = 0 Then
                    Thread.Sleep(100)
                End If


            End While

            ' Reached only after cancellation is requested; it marks the run as cancelled.
            e.Cancel = True

        Catch
            ' The event that failed is dropped so the restarted worker does not meet it again.
            If listVideoEvents.Count > 0 Then listVideoEvents.RemoveAt(0)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the sender after every run, cancelled or failed, while any video system is
    ''' configured.
    ''' </summary>
    Private Sub bvVideoSystem_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If gdtVideoSystems.Rows.Count > 0 Then
            bvVideoSystem.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Groups four values so they can be passed as a single argument object.
    ''' </summary>
    Private Structure DeleteEventsArguments
        Dim intClientX As Integer
        Dim DeleteDateX As Date
        Dim DeleteSystemLogX As Boolean
        Dim ShrinkX As Boolean
    End Structure

    ''' <summary>
    ''' Each value is a separate bit except ReaderUser, which is 144, the sum of 128 and Reader's
    ''' 16.
    ''' </summary>
    Public Enum EventDevice As Integer
        System = 1
        Portal = 2
        Controler = 4
        Door = 8
        Reader = 16
        Input = 32
        Output = 64
        ReaderUser = 144
    End Enum

    ''' <summary>
    ''' Controller tasks use low codes and biometry tasks start at 100.
    ''' </summary>
    Public Structure Tasks
        Public Const AddUserToController As Byte = 1
        Public Const DeleteIDFromController As Byte = 2
        Public Const AddUserToBiometry As Byte = 100
        Public Const DeleteIDFromBiometry As Byte = 101
    End Structure

    Public Enum UserLocation As Byte
        Nowhere = 0
        Inside = 1
        Outside = 2
    End Enum

    ''' <summary>
    ''' Serializable lets the imported BinaryFormatter write and read it back.
    ''' </summary>
    <Serializable()> _
    Public Structure stPendingUpdate
        Dim Controller_or_Reader As Integer
        Dim Task As Byte
        Dim User_or_ID As UInteger
    End Structure


End Class
