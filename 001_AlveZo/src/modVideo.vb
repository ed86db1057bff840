Imports System.IO
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Module modVideo

    ''' <summary>
    ''' Turns an item into a camera number: a door (type 3) or reader (type 4) is looked up by its
    ''' key, and a camera (type 25) is used directly. Any other type leaves intCamera at 0, which
    ''' ends in the no-camera notification.
    ''' </summary>
    Friend Sub subShowVideo(ByVal ItemType As Integer, ByVal ItemRedBr As Integer, Live As Boolean, PlayPosition As Date, TimeIsPCTime As Boolean)
        Dim intCamera As Integer
        Try
            'Get Camera from item red br
            Select Case ItemType
                Case 3 '3  VRATA
                    ' Rows.Find returns Nothing for an unknown key, so indexing it throws and the
                    ' Catch logs the error instead of showing a notification.
                    intCamera = gdtDoors.Rows.Find(ItemRedBr)("Camera")
                Case 4 ' 4 = Citac
                    intCamera = gdtReaders.Rows.Find(ItemRedBr)("Camera")
                Case 25 ' 25 = Kamera
                    intCamera = ItemRedBr
            End Select
            'Play video
            If intCamera > 0 Then
                Dim rwCamera As DataRow = gdtCameras.Rows.Find(intCamera)
                If Not rwCamera Is Nothing Then
                    Dim intSystem As Integer = rwCamera("VideoSystem")
                    Dim rwSystem As DataRow = gdtVideoSystems.Rows.Find(intSystem)
                    If Not rwSystem Is Nothing Then
                        ' Only when the caller passes PC time is PlayPosition shifted into the
                        ' video system's own time zone before the viewer uses it.
                        If TimeIsPCTime Then
                            'In playposition is PC time because tables no more holding the time
                            Dim timeZones As System.Collections.ObjectModel.ReadOnlyCollection(Of TimeZoneInfo) = TimeZoneInfo.GetSystemTimeZones
                            For Each timeZone As TimeZoneInfo In timeZones
                                ' Zones are matched by display name rather than Id; if none
                                ' matches, PlayPosition is left as it was.
                                If timeZone.DisplayName = rwSystem("TimeZone").ToString Then
                                    'convert PC time to server time
                                    PlayPosition = TimeZoneInfo.ConvertTime(PlayPosition, timeZone)
                                    Exit For
                                End If
                            Next
                        End If

                        ' Only SType values 1 to 4 open a viewer; any other value does nothing and
                        ' shows no message.
                        Select Case CInt(rwSystem("SType"))

                            Case 2, 1, 3, 4 'NX Witness, Hikvision, Dahua, Herox

                                ' This directory is filled by subGetVLCPlayerDirectory only when
                                ' libvlc.dll is found, so without it the user is asked to install
                                ' VLC.
                                If gdirinfoVLCDirectory = "" Then
                                    Dim frmNot As New frmNotification(NotificationType.error, My.Resources.InstallVLC, NotificationDialogType.OK)
                                    frmNot.Show()
                                Else
                                    Dim frmVideo As New frmViewCameraLiveNXWitness(intCamera, Live, PlayPosition)
                                    ' The viewer is shown with frmMain as its owner.
                                    frmVideo.Show(frmMain)
                                End If


                        End Select
                    Else
                        Dim frmNot As New frmNotification(NotificationType.information, My.Resources.NoCameraForItem, NotificationDialogType.OK, True)
                        frmNot.Show()
                    End If
                Else
                    Dim frmNot As New frmNotification(NotificationType.information, My.Resources.NoCameraForItem, NotificationDialogType.OK, True)
                    frmNot.Show()
                End If
            Else
                Dim frmNot As New frmNotification(NotificationType.information, My.Resources.NoCameraForItem, NotificationDialogType.OK, True)
                frmNot.Show()
            End If

        Catch ex As Exception
            ' Failures are logged with the method name and the exception message instead of being
            ' rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "modVideo", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub


    Friend Sub subGetVLCPlayerDirectory()
        Try
            Dim chrDir As String
            ' On a 64-bit OS, the 32-bit Program Files folder is searched.
            If Environment.Is64BitOperatingSystem Then
                chrDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), "VideoLAN\VLC")
            Else
                chrDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "VideoLAN\VLC")
            End If
            Dim chrExe As String = IO.Path.Combine(chrDir, "libvlc.dll")
            ' The global is set only when libvlc.dll exists; otherwise it keeps its previous
            ' value.
            If File.Exists(chrExe) Then
                gdirinfoVLCDirectory = chrDir
            End If
        Catch ex As Exception

        End Try

    End Sub

    Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        Return True
    End Function
End Module
