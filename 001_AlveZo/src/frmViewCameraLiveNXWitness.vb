''' <summary>
''' Live or recorded video of one camera, played from its video system's RTSP stream
''' (rtsp://login:password@IP:Port/camera ID; recorded video adds ?pos= with the start in
''' milliseconds since 1970, UTC) through the VLC player control.
''' </summary>
Public Class frmViewCameraLiveNXWitness

    Private intCamera As Integer
    Private blnLive As Boolean
    Private datPlayPosition As Date

    Public Sub New(ByVal intCameraRedBr As Integer, ByVal Live As Boolean, ByVal PlayPosition As Date)
        InitializeComponent()
        intCamera = intCameraRedBr
        blnLive = Live
        datPlayPosition = PlayPosition
    End Sub

    ''' <summary>The stream address of the camera, or "" when its camera or video system is gone.</summary>
    Friend Function fnStreamAddress() As String
        Dim rwCamera As DataRow = gdtCameras.Rows.Find(intCamera)
        If rwCamera Is Nothing Then Return ""
        Dim rwSystem As DataRow = gdtVideoSystems.Rows.Find(CInt(rwCamera("VideoSystem")))
        If rwSystem Is Nothing Then Return ""
        Dim strAddress As String = String.Format("rtsp://{0}:{1}@{2}:{3}/{4}", Uri.EscapeDataString(rwSystem("VLogin").ToString), Uri.EscapeDataString(rwSystem("VPassword").ToString),
                                                 rwSystem("IP").ToString, rwSystem("Port").ToString, rwCamera("ID").ToString)
        If Not blnLive Then
            ' The play position is already in the video system's time (modVideo.subShowVideo).
            Dim lngPos As Long = CLng((DateTime.SpecifyKind(datPlayPosition, DateTimeKind.Unspecified) - New Date(1970, 1, 1)).TotalMilliseconds)
            strAddress &= "?pos=" & lngPos.ToString
        End If
        Return strAddress
    End Function

    Private Sub frmViewCameraLiveNXWitness_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim rwCamera As DataRow = gdtCameras.Rows.Find(intCamera)
            Me.Text = If(rwCamera Is Nothing, "", rwCamera("Name").ToString) & " - " & If(blnLive, My.Resources.ViewLiveVideo, datPlayPosition.ToString)
            Dim strAddress As String = fnStreamAddress()
            If strAddress = "" Then
                Dim frmNot As New frmNotification(NotificationType.information, My.Resources.NoCameraForItem, NotificationDialogType.OK, True)
                frmNot.Show()
                Me.Close()
                Exit Sub
            End If
            vlcPlayer.Play(strAddress)
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub frmViewCameraLiveNXWitness_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        vlcPlayer.Stop()
    End Sub

End Class
