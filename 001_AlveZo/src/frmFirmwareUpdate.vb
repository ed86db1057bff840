''' <summary>
''' Lets the user pick a firmware file for the device selected in frmMain's tree, checks that the
''' file suits that node's tree level, and sends it to the server. The tree stays disabled while
''' this form is open and is re-enabled when it closes. Browsing loads the file into byteQ and fills
''' the version and product labels, and any mismatch or read error clears byteQ. Upload acts only
''' when byteQ is set: it builds glistMessageForServer from a command code, target kind, node id,
''' length and the file bytes, then closes the form once the send succeeds.
''' </summary>
Public Class frmFirmwareUpdate
    ''' <summary>
    ''' Holds the file bytes only after they pass the level check, otherwise Nothing, which is the
    ''' gate btnUpload_Click tests.
    ''' </summary>
    Dim byteQ As Byte()

    Private Sub frmFirmware_Update_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.tvSystem.Enabled = True
    End Sub

    Private Sub frmFirmware_Update_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmMain.tvSystem.Enabled = False
        Me.lblDevice.Text = frmMain.tvSystem.SelectedNode.Text
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Me.lblFile.Text = ""
        Me.lblVersion.Text = ""
        Me.lblProduct.Text = ""
        ' Cleared before the dialog opens, so cancelling or a failed check leaves nothing to
        ' upload.
        byteQ = Nothing
        Me.ofFirmware.InitialDirectory = My.Application.Info.DirectoryPath & "\Firmwares"
        If Me.ofFirmware.ShowDialog(Me) = DialogResult.OK Then
            Me.lblFile.Text = Me.ofFirmware.FileName
            Try
                byteQ = My.Computer.FileSystem.ReadAllBytes(Me.lblFile.Text)
                Dim lQ As Boolean
                lQ = False
                ' Byte 4 is matched against PCode below, and each level accepts its own range:
                ' level 1 takes 131–149, level 2 below 20, level 4 20–59, and no other level
                ' passes. For example, byte 4 = 25 on a level-4 node passes. A file shorter than
                ' five bytes throws here and is reported as incompatible by the Catch.
                If frmMain.tvSystem.SelectedNode.Level = 1 And (byteQ(4) > 130 And byteQ(4) < 150) Then
                    lQ = True
                End If
                If frmMain.tvSystem.SelectedNode.Level = 2 And byteQ(4) < 20 Then
                    lQ = True
                End If
                If frmMain.tvSystem.SelectedNode.Level = 4 And (byteQ(4) > 19 And byteQ(4) < 60) Then
                    lQ = True
                End If
                If lQ Then
                    ' Bytes 5 and 6 form major.minor, so values 2 and 7 display as "2.7".
                    Me.lblVersion.Text = byteQ(5) & "." & byteQ(6)
                    ' Every matching controller type and reader type row is appended with a space,
                    ' so several matches concatenate into one label.
                    For iQ As Integer = 0 To glistControllerTypes.Count - 1
                        If glistControllerTypes(iQ).PCode = byteQ(4) Then
                            Me.lblProduct.Text &= glistControllerTypes(iQ).Name & " "
                        End If
                    Next
                    For Each r As DataRow In gdtRType.Rows
                        If CInt(r("PCode")) = byteQ(4) Then
                            Me.lblProduct.Text &= r("Name").ToString & " "
                        End If
                    Next
                    ' &H8A is 138, inside the level-1 range, and it gets an extra portal label.
                    If byteQ(4) = &H8A Then
                        Me.lblProduct.Text &= My.Resources.ControllerTCPPortal
                    End If
                Else
                    byteQ = Nothing
                    Dim nQ As New frmNotification(NotificationType.error, My.Resources.IncompatibleFirmware, NotificationDialogType.OK, False, Nothing)
                    nQ.Show()
                End If
            Catch eX As Exception
                byteQ = Nothing
                Dim nQ As New frmNotification(NotificationType.error, My.Resources.IncompatibleFirmware, NotificationDialogType.OK, False, Nothing)
                nQ.Show()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' First byte of the firmware upload to the server (10: device, node RedBr, length, file).
    ''' </summary>
    Private Enum BYTE_CODE As Byte
        CommandForDevice = 10
    End Enum

    Sub New()
        ' ova mora da bide vo ovoj konstruktor
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(CObj(components), 7, Me.Name)
        Me.btnUpload.Image = ilIkoni.Images("Start")
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        If Not IsNothing(byteQ) Then
            glistMessageForServer.Clear()
            ' The layout is the command byte, one target-kind entry, a 4-byte node id, a 4-byte
            ' file length in BitConverter's machine byte order, then the raw file.
            glistMessageForServer.Add(BYTE_CODE.CommandForDevice)
            Select Case frmMain.tvSystem.SelectedNode.Level
                Case 1
                    glistMessageForServer.Add(TCPTreeViewImageType.Portal)
                Case 2
                    glistMessageForServer.Add(TCPTreeViewImageType.Controler)
                ' Level 4 is the only other level that can pass validation, so it is sent as
                ' Reader.
                Case Else
                    glistMessageForServer.Add(TCPTreeViewImageType.Reader)
            End Select
            ' The node's Name must parse as an integer, or CInt throws.
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(frmMain.tvSystem.SelectedNode.Name)))
            glistMessageForServer.AddRange(BitConverter.GetBytes(byteQ.Length))
            glistMessageForServer.AddRange(byteQ)
            ' On failure the form stays open with byteQ kept, so the upload can be retried.
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim subFMS As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                subFMS.Show()
            Else
                Dim sssU1 As New frmNotification(NotificationType.success, My.Resources.FirmwareSentToServer, NotificationDialogType.None, True, Nothing)
                sssU1.Show()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "firmwareupdate0.html")
        Catch ex As Exception
            ' Help errors are logged to the event table instead of being shown to the user.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub
End Class
