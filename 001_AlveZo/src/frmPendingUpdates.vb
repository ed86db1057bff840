Public Class frmPendingUpdates
    ''' <summary>
    ''' One loading form is created together with this form. Load shows it, and FormClosing only
    ''' enables its timer while it is still visible.
    ''' </summary>
    Friend frmLoadingPendingUpdates As New frmLoading

    Public Sub New()

        InitializeComponent()

        ' This runs after InitializeComponent, so both the form's controls and its components
        ' container already exist when they are passed in with the form's name.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(components, 7, Me.Name)

    End Sub

    Private Sub frmPendingUpdates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing does not hide the loading form directly. If it is still visible, its
        ' tmrCloseForm timer is enabled instead.
        If frmLoadingPendingUpdates.Visible Then

            frmLoadingPendingUpdates.tmrCloseForm.Enabled = True

        End If

    End Sub


    Private Sub frmServerTasks_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The grid is emptied before the loading form appears, so it starts without rows.
        dgvPendingUpdates.Rows.Clear()

        frmLoadingPendingUpdates.Show()

    End Sub

    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click

        ' The confirmation is built first but shown only when the grid has at least one row, so
        ' with an empty grid the click does nothing.
        Dim objDeleteAllPendingUpdates As New frmNotification(NotificationType.question, My.Resources.Resources.DeleteAllPendingUpdates & "?", NotificationDialogType.Yes_No, False, Nothing)

        If dgvPendingUpdates.RowCount > 0 Then

            If objDeleteAllPendingUpdates.ShowDialog = DialogResult.Yes Then

                glistMessageForServer.Clear()

                ' The message starts with the header bytes 224 and 54, and the body that follows
                ' depends on gintLogin.
                glistMessageForServer.Add(224)
                glistMessageForServer.Add(54)

                Select Case gintLogin

                    Case 1

                        ' When gintLogin is 1, the body is eight zero bytes, laid out like the
                        ' other branch with both counts zero and no values after them.
                        glistMessageForServer.AddRange(New Byte(3) {})
                        glistMessageForServer.AddRange(New Byte(3) {})

                    Case Else

                        ' Otherwise the body is two lists, each a 4-byte count followed by one
                        ' 4-byte RedBr per entry; for example, controllers 1, 2 and 3 with 2
                        ' hidden give count 2, then 1, then 3, which is 12 bytes.
                        Dim inlist As New List(Of Integer)

                        For Each row As DataRow In gdtControlers.Rows
                            Dim redbr As Integer = CInt(row("RedBr"))

                            If Not glistHideControllers.Contains(redbr) Then

                                inlist.Add(redbr)
                            End If
                        Next

                        glistMessageForServer.AddRange(BitConverter.GetBytes(inlist.Count))

                        For Each controller As Integer In inlist

                            glistMessageForServer.AddRange(BitConverter.GetBytes(controller))

                        Next

                        ' inlist is reused for readers, so it must be emptied after the controller
                        ' values are written.
                        inlist.Clear()

                        For Each row As DataRow In gdtReaders.Rows

                            ' A reader is listed only if fnIsBiometryNOT_FOC accepts its Type and
                            ' its RedBr is not in glistHideReaders.
                            If fnIsBiometryNOT_FOC(CInt(row("Type"))) Then

                                Dim redbr As Integer = CInt(row("RedBr"))

                                If Not glistHideReaders.Contains(redbr) Then

                                    inlist.Add(redbr)
                                End If
                            End If
                        Next

                        glistMessageForServer.AddRange(BitConverter.GetBytes(inlist.Count))

                        For Each reader As Integer In inlist

                            glistMessageForServer.AddRange(BitConverter.GetBytes(reader))

                        Next

                End Select


                ' After the delete request, the same 224/53 request that Refresh sends follows.
                ' The grid is cleared only if both sends return True, and either failure shows the
                ' disconnected notice and keeps the rows.
                If frmKomunikacija.fnSendCommandToServer Then

                    glistMessageForServer.Clear()

                    glistMessageForServer.Add(224)
                    glistMessageForServer.Add(53)

                    If frmKomunikacija.fnSendCommandToServer Then

                        dgvPendingUpdates.Rows.Clear()

                        Dim objMessage As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                        objMessage.Show()

                    Else

                        Dim objMessage As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        objMessage.Show()

                    End If

                Else

                    Dim objMessage As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    objMessage.Show()

                End If
            End If
        End If

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        glistMessageForServer.Clear()

        glistMessageForServer.Add(224)
        glistMessageForServer.Add(53)

        If frmKomunikacija.fnSendCommandToServer Then


            ' Refresh only clears the grid after a successful send; it adds no rows itself.
            dgvPendingUpdates.Rows.Clear()


        Else

            Dim objMessage As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            objMessage.Show()

        End If


    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "pendingupdates.html")
        Catch ex As Exception
            ' A failure to open help is logged with this method's name and the "Exception" icon
            ' instead of being rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
End Class
