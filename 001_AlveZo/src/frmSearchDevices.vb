''' <summary>
''' Shows a search dialog that asks the server for controllers or readers under the node selected in
''' the main tree, then locks the search controls while a 15-second countdown runs. While the dialog
''' is open the main tree stays disabled, so the selected node used in the request cannot change.
''' Clicking column 4 of the results either opens frmEWS for a controller serial not yet in
''' gdtControlers, or adds a reader entry to glistBimertyIDScanned once.
''' </summary>
Public Class frmSearchDevices
    Dim X As Integer

    Sub New()

        InitializeComponent()
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(components, 7, Me.Name)

    End Sub

    Private Sub frmSearchDevices_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the tree that the Load handler disabled.
        frmMain.tvSystem.Enabled = True
    End Sub

    Private Sub frmSearchDevices_Load(sender As Object, e As EventArgs) Handles Me.Load
        frmMain.tvSystem.Enabled = False
        ' Lets multi-line Type values show on several lines.
        dgvDevices.Columns("Type").DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

    Private Sub btnSaerch_Click(sender As Object, e As EventArgs) Handles btnSaerch.Click
        On Error Resume Next
        dgvDevices.Rows.Clear()
        ' Request layout: the type byte (2 for controllers, 4 for readers), then 48, then the
        ' selected node's Name as a 4-byte integer. For example, node "5" gives 2, 48, 5, 0, 0, 0
        ' on a little-endian machine.
        glistMessageForServer.Clear()
        If rbControllers.Checked = True Then
            glistMessageForServer.Add(2)
        Else
            glistMessageForServer.Add(4)
            ' The list of scanned readers is cleared only when a reader search starts.
            Call glistBimertyIDScanned.Clear()
        End If
        glistMessageForServer.Add(48)
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(frmMain.tvSystem.SelectedNode.Name)))
        If frmKomunikacija.fnSendCommandToServer() = False Then
            Dim frmNew As frmNotification = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNew.Show()
        Else

            btnSaerch.Enabled = False
            rbControllers.Enabled = False
            rbReaders.Enabled = False
            ' The first tick starts the countdown.
            tmrTimeOut.Enabled = True
        End If

    End Sub

    Private Sub tmrTimeOut_Tick(sender As Object, e As EventArgs) Handles tmrTimeOut.Tick
        ' The timer is off for the rest of this tick, so each Exit Sub path leaves it stopped and
        ' only the last line restarts it.
        tmrTimeOut.Enabled = False
        Select Case lblTimeOut.Visible
            Case True
                Select Case lblTimeOut.Tag.ToString
                    Case "Started"
                        Select Case lblTimeOut.Text
                            Case "1"
                                lblTimeOut.Visible = False
                                btnSaerch.Enabled = True
                                rbControllers.Enabled = True
                                rbReaders.Enabled = True
                                ' Resetting to 1 ms makes the next search's first tick start its
                                ' countdown almost at once.
                                tmrTimeOut.Interval = 1
                                Exit Sub
                            Case Else
                                lblTimeOut.Text = (CInt(lblTimeOut.Text) - 1).ToString
                        End Select
                    Case "Stopped"
                        lblTimeOut.Visible = False
                        btnSaerch.Enabled = True
                        rbControllers.Enabled = True
                        rbReaders.Enabled = True
                        tmrTimeOut.Interval = 1
                        Exit Sub

                End Select
            Case False

                ' On the first tick the label is hidden, so this branch starts the count at "15"
                ' with one-second ticks; later ticks count down to "1" and then end the lock.
                lblTimeOut.Visible = True
                tmrTimeOut.Interval = 1000
                lblTimeOut.Text = "15"
                lblTimeOut.Tag = "Started"
        End Select

        tmrTimeOut.Enabled = True
    End Sub

    Private Sub dgvDevices_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDevices.CellContentClick
        Select Case e.ColumnIndex
            Case 4

                If rbControllers.Checked = True Then
                    ' Dashes are removed from the serial before filtering, so "12-34" becomes
                    ' "Serial = 1234". The form opens only when no row matches.
                    If IsNothing(gdtControlers.Select("Serial = " & Replace(dgvDevices.Item(0, e.RowIndex).Value.ToString, "-", "")).FirstOrDefault) = True Then
                        Dim frmNew As New frmEWS(True, dgvDevices.Item(0, e.RowIndex).Value.ToString)
                        frmNew.Show(Me)
                    End If

                Else
                    ' The key is column 0, a space, then column 1 with its line breaks joined by
                    ' ", ". An entry already in the list is not added again.
                    Dim strText As String = dgvDevices.Item(0, e.RowIndex).Value.ToString & " " & Replace(dgvDevices.Item(1, e.RowIndex).Value.ToString, ControlChars.NewLine, ", ")
                    For Each tmpItem As String In glistBimertyIDScanned
                        If tmpItem = strText Then
                            Exit Sub
                        End If
                    Next
                    glistBimertyIDScanned.Add(strText)
                End If
        End Select
    End Sub
End Class
