' Lets an operator view, add and delete manual punch events for one user on one day by building
' binary commands for a server. Every command is written into the shared glistMessageForServer,
' which is cleared and refilled before frmKomunikacija.fnSendCommandToServer sends it. The
' commands are fetch (subcommand 20), add (21) and delete (22), and all start with byte 204.
' intUserNow holds the selected user's RedBr, and a value of 0 blocks every command. Changing the
' user or the date clears the grid and disables Add, so shown rows always belong to the current
' selection.
Imports System.Reflection

Public Class frmManualPunch

    ''' <summary>
    ''' RedBr of the user picked in cboxUsers, or 0 when the picked name matches no row in gdtUsers.
    ''' </summary>
    Friend intUserNow As Integer = 0
    Dim dtEvents As New DataTable

    Private Sub frmManualPunch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'popolni korisnici
        cboxUsers.Items.Clear()
        ' Only users whose FCard is 0 are listed. Selecting the first item raises
        ' SelectedIndexChanged, which sets intUserNow before any button can be used.
        For Each rw As DataRow In gdtUsers.Select("FCard = 0")
            cboxUsers.Items.Add(rw("Name").ToString)
        Next
        If cboxUsers.Items.Count > 0 Then
            cboxUsers.SelectedItem = cboxUsers.Items(0)
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Me.components, 7, Me.Name)

        ' Only these event codes can be chosen. The Select Case in btnAdd_Click splits them into
        ' two groups.
        For Each rw As DataRow In gdtEvents.Select("Event IN (20,21,40, 41, 42, 43, 45,46,47,48)")
            cboxEvent.Items.Add(rw("Description").ToString)
        Next
        cboxEvent.Text = My.Resources.EventX20
    End Sub


    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            If intUserNow > 0 Then
                glistMessageForServer.Clear()
                ' Builds a 17-byte add command: 204, 21, a 4-byte user id, a 4-byte year (both in
                ' BitConverter's machine byte order), one byte each for month, day, hour, minute
                ' and second, then the event code and a group byte.
                glistMessageForServer.Add(204)
                glistMessageForServer.Add(21)
                glistMessageForServer.AddRange(BitConverter.GetBytes(intUserNow))
                glistMessageForServer.AddRange(BitConverter.GetBytes(dtpDen.Value.Year))
                glistMessageForServer.Add(dtpDen.Value.Month)
                glistMessageForServer.Add(dtpDen.Value.Day)
                glistMessageForServer.Add(dtpTime.Value.Hour)
                glistMessageForServer.Add(dtpTime.Value.Minute)
                glistMessageForServer.Add(dtpTime.Value.Second)
                ' Maps the chosen description back to its event code, doubling quotes so the
                ' filter string stays valid. If the text matches no description, First throws, and
                ' the Catch logs the error and sends nothing.
                Dim bEvent = CByte(gdtEvents.Select("Description = '" & cboxEvent.Text.Replace("'", "''") & "'").First()("Event"))
                glistMessageForServer.Add(bEvent)
                Select Case bEvent
                    ' The last byte is 1 for codes 20, 40, 43, 47 and 48, and 2 for the rest. For
                    ' example, event 21 or 45 sends 2.
                    Case 20, 40, 43, 47, 48
                        glistMessageForServer.Add(1)
                    Case Else
                        glistMessageForServer.Add(2)
                End Select

                If frmKomunikacija.fnSendCommandToServer = False Then
                    Dim newNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    newNotification.Show()
                End If
            End If

        Catch ex As Exception
            ' Errors are recorded in the event table rather than shown to the operator.
            subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub dgvEvents_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEvents.CellContentClick
        Try
            ' A delete is offered only for clicks in column 4 on rows painted yellow, and only
            ' after the operator answers Yes.
            If e.ColumnIndex = 4 Then
                If dgvEvents.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Yellow Then
                    Dim tmpNotification As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
                    If tmpNotification.ShowDialog = DialogResult.Yes Then
                        If intUserNow > 0 Then
                            glistMessageForServer.Clear()
                            glistMessageForServer.Add(204)
                            ' Builds a 16-byte delete command: the same header, user and date as a
                            ' fetch, then the clicked row's column 0 value as a 4-byte integer. No
                            ' time of day is sent.
                            glistMessageForServer.Add(22)
                            glistMessageForServer.AddRange(BitConverter.GetBytes(intUserNow))
                            glistMessageForServer.AddRange(BitConverter.GetBytes(dtpDen.Value.Year))
                            glistMessageForServer.Add(dtpDen.Value.Month)
                            glistMessageForServer.Add(dtpDen.Value.Day)
                            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(dgvEvents(0, e.RowIndex).Value)))
                            'send command to server
                            If frmKomunikacija.fnSendCommandToServer = False Then
                                Dim newNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                newNotification.Show()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnGetEvents_Click(sender As Object, e As EventArgs) Handles btnGetEvents.Click
        Try
            ' The grid is emptied and Add disabled before the request goes out. This handler only
            ' sends the request and never fills the grid itself.
            dgvEvents.Rows.Clear()
            btnAdd.Enabled = False
            If intUserNow > 0 Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(204)
                ' Builds a 12-byte fetch command: 204, 20, a 4-byte user id, a 4-byte year, then
                ' month and day.
                glistMessageForServer.Add(20)
                glistMessageForServer.AddRange(BitConverter.GetBytes(intUserNow))
                glistMessageForServer.AddRange(BitConverter.GetBytes(dtpDen.Value.Year))
                glistMessageForServer.Add(dtpDen.Value.Month)
                glistMessageForServer.Add(dtpDen.Value.Day)
                'send command to server
                If frmKomunikacija.fnSendCommandToServer = False Then
                    Dim newNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    newNotification.Show()
                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub


    Private Sub cboxUsers_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboxUsers.SelectedIndexChanged
        btnAdd.Enabled = False
        dgvEvents.Rows.Clear()

        ' Finds the user by display name. If names repeat, the first match wins, and if nothing
        ' matches, intUserNow becomes 0 so every command is skipped.
        Dim rwUser = gdtUsers.Select("Name = '" & cboxUsers.Text.Replace("'", "''") & "'").FirstOrDefault()
        If IsNothing(rwUser) Then
            intUserNow = 0
        Else
            intUserNow = CInt(rwUser("RedBr"))
        End If
    End Sub


    Private Sub dtpDen_ValueChanged(sender As Object, e As EventArgs) Handles dtpDen.ValueChanged
        btnAdd.Enabled = False
        ' A new date makes the shown events stale, so they are cleared until fetched again.
        dgvEvents.Rows.Clear()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the manual punch topic of the help file, and any failure is shown as a
            ' notification.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "manualpunch.html")
        Catch ex As Exception
            Dim newNotification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            newNotification.Show()
        End Try
    End Sub
End Class
