''' <summary>
''' A portal search window: loading it disables the main form's tree view, and closing it re-enables
''' it. Search sends a short request to the server and starts a countdown that re-enables the
''' button. Clicks in grid columns 4, 5 and 6 do different things: column 4 sends an add-portal
''' request, column 5 sends serialized setup settings, and column 6 opens the cell's web address.
''' Each send clears glistMessageForServer, refills it and then calls
''' frmKomunikacija.fnSendCommandToServer. The port and password boxes accept only digits, backspace
''' and period, and are normalized when they lose focus.
''' </summary>
Public Class frmSearchPortals

    ''' <summary>
    ''' X holds the code of the last typed character for both KeyPress handlers.
    ''' </summary>
    Dim X, Y, Z As Integer
    Dim Q As String

    Private Sub frmSearchPortals_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the lock placed on the tree view when the form loaded.
        frmMain.tvSystem.Enabled = True
    End Sub

    Private Sub frmSearchPortals_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmMain.tvSystem.Enabled = False
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Any runtime error in building or sending is skipped silently instead of being raised.
        On Error Resume Next

        ' The buffer is cleared first so that no bytes from an earlier message remain, leaving the
        ' two bytes 1 and 45.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(1)
        glistMessageForServer.Add(45)

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim _frmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            _frmNotification.Show()
        Else
            ' The button stays disabled until tmrTimeOut finishes its countdown, so a new search
            ' cannot start during the timeout.
            btnSearch.Enabled = False
            tmrTimeOut.Enabled = True
        End If

    End Sub

    Private Sub dgvIP_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvIP.CellContentClick

        On Error Resume Next

        'Select Case 
        Select Case e.ColumnIndex

            'Adds a portal
            Case 4 'Select Plus

                ' The row Tag acts as a one-shot flag. A Nothing tag converts to False, so nothing
                ' is sent. The tag is cleared after a successful send so that a second click does
                ' not resend.
                If CBool(dgvIP.Rows(e.RowIndex).Tag) = True Then

                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(1) 'High priority
                    glistMessageForServer.Add(1) 'Request
                    glistMessageForServer.Add(255) 'ID
                    glistMessageForServer.Add(161) 'Message
                    glistMessageForServer.Add(15)
                    glistMessageForServer.Add(0)
                    glistMessageForServer.Add(0)
                    glistMessageForServer.Add(0)
                    ' Adds the four bytes of the Int32 2000 in the machine's byte order.
                    glistMessageForServer.AddRange(BitConverter.GetBytes(2000))
                    Dim IP() As Byte = System.Text.Encoding.UTF8.GetBytes(dgvIP(0, e.RowIndex).Value.ToString)
                    ' The string is length-prefixed with one byte ahead of its UTF-8 bytes.
                    glistMessageForServer.Add(CByte(IP.Length))
                    For Each b As Byte In IP
                        glistMessageForServer.Add(b)
                    Next
                    ' A second length-prefixed field, also taken from column 0.
                    Dim Name() As Byte = System.Text.Encoding.UTF8.GetBytes(dgvIP(0, e.RowIndex).Value.ToString)
                    glistMessageForServer.Add(CByte(Name.Length))
                    For Each b As Byte In Name
                        glistMessageForServer.Add(b)
                    Next
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim _frmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        _frmNotification.Show()
                    Else
                        Dim _frmNotification As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                        _frmNotification.Show()
                        dgvIP.Rows(e.RowIndex).Tag = False
                    End If
                End If
            Case 5 'Setup

                Dim dtPortalSettings As New DataTable
                dtPortalSettings.TableName = "PortalSettings"
                dtPortalSettings.Columns.Add("Name", GetType(String))
                dtPortalSettings.Columns.Add("IP", GetType(String))
                dtPortalSettings.Columns.Add("SetupPort", GetType(Integer))
                dtPortalSettings.Columns.Add("Password", GetType(String))
                dtPortalSettings.Columns.Add("Data", GetType(Byte()))

                ' The row comes from CurrentRow rather than e.RowIndex: the name is from column 1
                ' and the IP from column 0. The port text is stored in the Integer column, and
                ' txtPort_LostFocus keeps that text numeric.
                dtPortalSettings.Rows.Add(dgvIP(1, dgvIP.CurrentRow.Index).Value.ToString(), dgvIP(0, dgvIP.CurrentRow.Index).Value.ToString(), txtPort.Text, txtPassword.Text, Nothing)
                Dim Settings() As Byte = fnSerializeAndCompressDATATABLE(dtPortalSettings)

                ' The message is built and sent only when serialization returned bytes.
                If IsNothing(Settings) = False Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(1) 'High priority
                    glistMessageForServer.Add(46) 'FromIP
                    ' A four-byte length precedes the payload so its size is known before the
                    ' data.
                    glistMessageForServer.AddRange(BitConverter.GetBytes(Settings.Length))
                    glistMessageForServer.AddRange(Settings)
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim _frmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        _frmNotification.Show()
                    Else
                        Dim _frmNotification As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                        _frmNotification.Show()
                    End If
                End If
            Case 6 'Open a browser and go to the devices IP
                Dim portalUri As Uri = Nothing
                ' Only absolute http or https addresses are opened; any other cell text is
                ' ignored.
                If Uri.TryCreate(dgvIP.CurrentCell.Value.ToString, UriKind.Absolute, portalUri) AndAlso
                   (portalUri.Scheme = Uri.UriSchemeHttp OrElse portalUri.Scheme = Uri.UriSchemeHttps) Then
                    Process.Start(portalUri.AbsoluteUri)
                End If
        End Select

    End Sub
    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        X = AscW(e.KeyChar)
        ' Setting Handled discards the key. Codes 48 to 57 (digits), 8 (backspace) and 46 (period)
        ' pass. For example, "a" is 97 and is rejected.
        e.Handled = Not (X > 47 And X < 58) AndAlso X <> 8 AndAlso Not (X = 46)
    End Sub

    Private Sub txtPort_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPort.LostFocus

        ' Keeps the port in the range 1 to 65535. For example, "70000" or "0" becomes "8000".
        If Not IsNumeric(txtPort.Text) OrElse (CInt(txtPort.Text) > &HFFFF Or CInt(txtPort.Text) = 0) Then
            txtPort.Text = "8000"
        End If

    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        X = AscW(e.KeyChar)
        e.Handled = Not (X > 47 And X < 58) AndAlso X <> 8 AndAlso Not (X = 46)
    End Sub

    Private Sub txtPassword_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.LostFocus

        ' Left-pads with zeros, so "123" becomes "00000123".
        While txtPassword.TextLength <> 8
            txtPassword.Text = "0" & txtPassword.Text
        End While

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "searchnetworkportals.html")

        Catch ex As Exception
            ' A help failure is logged to the event table instead of being shown.
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Me.components, 7, Me.Name)

        Me.lblSearchPortalsTimeout.Text = My.Resources.SearchPortalsTimeout
        ' The countdown length in seconds that the timer copies into lblTimeOut.
        Me.cboxTimeout.Text = "20"

    End Sub

    ''' <summary>
    ''' On the first tick the label is hidden, so it is shown, the interval is set to one second,
    ''' the timeout text is copied and the Tag is set to "Started". Later ticks count down. With
    ''' "20", nineteen ticks take the label to "1", and the next tick hides it and re-enables
    ''' Search.
    ''' </summary>
    Private Sub tmrTimeOut_Tick(sender As Object, e As EventArgs) Handles tmrTimeOut.Tick
        Dim enable As Boolean = True ' Boolean to determine if the timer label is started or stopped

        ' The timer is stopped while the tick is handled and is restarted only at the end. The
        ' Exit Sub paths therefore leave it off, which ends the countdown.
        tmrTimeOut.Enabled = False

        Select Case lblTimeOut.Visible

            ' Matches when the label is visible, meaning a countdown is already running.
            Case enable ' False = Disabled, True = Enabled

                Select Case lblTimeOut.Tag.ToString

                    Case "Started"
                        Select Case lblTimeOut.Text

                            Case "1"
                                lblTimeOut.Visible = False
                                btnSearch.Enabled = True
                                Exit Sub
                            Case Else
                                lblTimeOut.Text = (CInt(lblTimeOut.Text) - 1).ToString
                        End Select
                    ' A "Stopped" tag ends the countdown at once.
                    Case "Stopped"
                        lblTimeOut.Visible = False
                        btnSearch.Enabled = True
                        Exit Sub
                End Select

            Case Else

                lblTimeOut.Visible = True
                tmrTimeOut.Interval = 1000
                lblTimeOut.Text = Me.cboxTimeout.Text
                lblTimeOut.Tag = "Started"

        End Select

        tmrTimeOut.Enabled = True
    End Sub

End Class
