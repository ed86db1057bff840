''' <summary>
''' Edits the outgoing mail account settings and sends them to the server as binary commands, either
''' to store them or to request a test message. On load the fields are filled from the gdtSistem
''' parameter rows. While the automatic checkbox is on, typing an address with a recognized domain
''' fills in and locks the server, port and SSL fields; any other address unlocks them for manual
''' entry. Both buttons build their command in the shared glistMessageForServer list: two header
''' bytes, then the address, password and server as length-prefixed UTF-8, the port as a 4-byte
''' integer and the SSL flag, with the test command also carrying a recipient. The list is cleared
''' and rebuilt before each fnSendCommandToServer call, and a failed send shows a disconnection
''' notice.
''' </summary>
Public Class frmMailSettings

    Private blnValidationPassed As Boolean
    Private D As Integer

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSendTestMessage.Click

        ' Labels are reset first so marks from an earlier click disappear. Every check below then
        ' runs without exiting early, so all bad fields are marked in one pass, and the flag can
        ' only move from True to False.
        ClearValidations()
        blnValidationPassed = True


        'validation checks
        If txtMELNEZOEmail.Text = "" Then 'glavna pravila za validacija
            lblV_Email.Text = "*"
            blnValidationPassed = False
        ElseIf fnEmailAddressCheck(txtMELNEZOEmail.Text) = False Then
            lblV_Email.Text = "Bad e-mail address!"
            blnValidationPassed = False
        End If

        If txtMELNEZOPassword.Text = "" Then
            lblV_Password.Text = "*"
            blnValidationPassed = False
        End If

        If txtSMTPServer.Text = "" Then
            lblV_SMTPServer.Text = "*"
            blnValidationPassed = False
        End If

        Dim intPort As Integer
        If txtSMTPPort.Text = "" Then
            lblV_SMTPPort.Text = "*"
            blnValidationPassed = False
        ElseIf Not Integer.TryParse(txtSMTPPort.Text, intPort) Then
            lblV_SMTPPort.Text = "*"
            blnValidationPassed = False
        End If

        If txtMailTo.Text = "" Then
            lblV_MailTo.Text = "*"
            blnValidationPassed = False
        ElseIf fnEmailAddressCheck(txtMailTo.Text) = False Then
            lblV_MailTo.Text = "Bad e-mail address!"
            blnValidationPassed = False
        End If

        If blnValidationPassed = True Then

            ' Clearing first keeps bytes from any earlier command out of this one. The two header
            ' bytes that follow mark a test request, and they differ from the save command only in
            ' the second byte.
            glistMessageForServer.Clear()

            glistMessageForServer.Add(221)
            glistMessageForServer.Add(100)

            Dim btArray() As Byte
            Dim intLength As Integer



            btArray = System.Text.Encoding.UTF8.GetBytes(txtMELNEZOEmail.Text)
            intLength = btArray.Length
            glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
            glistMessageForServer.AddRange(btArray)

            btArray = System.Text.Encoding.UTF8.GetBytes(txtMELNEZOPassword.Text)
            intLength = btArray.Length
            glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
            glistMessageForServer.AddRange(btArray)


            btArray = System.Text.Encoding.UTF8.GetBytes(txtSMTPServer.Text)
            intLength = btArray.Length
            glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
            glistMessageForServer.AddRange(btArray)


            ' The port is a plain 4-byte Integer with no length prefix. The port check above
            ' has already parsed it into intPort.
            glistMessageForServer.AddRange(System.BitConverter.GetBytes(intPort))

            ' The SSL flag is a single entry with no prefix, placed between the port and the
            ' recipient.
            glistMessageForServer.Add(chbSSL.Checked)

            ' The recipient comes last and appears only in the test command.
            btArray = System.Text.Encoding.UTF8.GetBytes(txtMailTo.Text)
            intLength = btArray.Length
            glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
            glistMessageForServer.AddRange(btArray)


            ' If the send fails, an error notice is shown and the form stays open; otherwise an
            ' information notice confirms the request.
            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmMsgboxConnectionLost As New frmNotification(NotificationType.error,
                                                          My.Resources.ServerConnection_DisconectedFromServer,
                                                          NotificationDialogType.OK,
                                                          False,
                                                          Nothing)
                frmMsgboxConnectionLost.Show()
                Exit Sub
            Else
                Dim frmNotificationAbs As New frmNotification(NotificationType.information,
                My.Resources.TestMailRequestSent, NotificationDialogType.None, True, Nothing)
                frmNotificationAbs.Show()
            End If

        End If

    End Sub

    Private Sub frmMail_Load(sender As Object, e As EventArgs) Handles Me.Load

        ClearValidations()

        ' Each parameter row must exist, because First throws when Select matches nothing. Setting
        ' the address fires the TextChanged handler, but the stored server, port and SSL values
        ' assigned afterwards overwrite whatever preset it chose.
        txtMELNEZOEmail.Text = (gdtSistem.Select("Parameter = 'mail_Address'").First)("Value1").ToString
        txtMELNEZOPassword.Text = (gdtSistem.Select("Parameter = 'mail_Password'").First)("Value1").ToString
        txtSMTPServer.Text = (gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First)("Value1").ToString
        ' An empty stored port falls back to 25.
        If (gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First)("Value1").ToString = "" Then
            txtSMTPPort.Text = "25"
        Else
            txtSMTPPort.Text = (gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First)("Value1").ToString
        End If
        ' Value1 is converted implicitly to Boolean here, so the stored SSL value must be
        ' convertible.
        chbSSL.Checked = (gdtSistem.Select("Parameter = 'mail_SSL'").First)("Value1")

    End Sub

    Private Sub ClearValidations()
        lblV_Email.Text = ""
        lblV_Password.Text = ""
        lblV_SMTPPort.Text = ""
        lblV_SMTPServer.Text = ""
        lblV_MailTo.Text = ""
    End Sub

    Private Sub ClearAll()
        txtMailTo.Text = ""
        txtSMTPPort.Text = ""
        txtSMTPServer.Text = ""
        txtMELNEZOEmail.Text = ""
        txtMELNEZOPassword.Text = ""
        chbAutomatic.Checked = True
        chbSSL.Checked = False
    End Sub


    ''' <summary>
    ''' Each preset locks the three SMTP fields before filling them, so the detected values cannot
    ''' be edited while automatic mode is on.
    ''' </summary>
    Private Sub smtpGmail()
        disableSMTP_Fields()
        txtSMTPServer.Text = "smtp.gmail.com"
        txtSMTPPort.Text = "25"
        chbSSL.Checked = True
    End Sub

    Private Sub smtpYahoo()
        disableSMTP_Fields()
        txtSMTPServer.Text = "smtp.mail.yahoo.com"
        txtSMTPPort.Text = "25"
        chbSSL.Checked = False
    End Sub

    ''' <summary>
    ''' Sets the same server, port and SSL values as smtpLive.
    ''' </summary>
    Private Sub smtpHotmail()

        disableSMTP_Fields()
        txtSMTPServer.Text = "smtp.live.com"
        txtSMTPPort.Text = "587"
        chbSSL.Checked = True
    End Sub

    Private Sub smtpLive()
        disableSMTP_Fields()
        txtSMTPServer.Text = "smtp.live.com"
        txtSMTPPort.Text = "587"
        chbSSL.Checked = True
    End Sub


    ''' <summary>
    ''' Unlocks the fields but keeps whatever server and port they already hold; only SSL is reset.
    ''' </summary>
    Private Sub smtpOther()
        enableSMTP_Fields()
        chbSSL.Checked = False
    End Sub

    Private Sub disableSMTP_Fields()

        txtSMTPPort.Enabled = False
        txtSMTPServer.Enabled = False
        chbSSL.Enabled = False

    End Sub

    Private Sub enableSMTP_Fields()

        txtSMTPPort.Enabled = True
        txtSMTPServer.Enabled = True
        chbSSL.Enabled = True

    End Sub


    Private Sub txtUserEmail_TextChanged(sender As Object, e As EventArgs) Handles txtMELNEZOEmail.TextChanged

        If chbAutomatic.Checked = True Then

            Dim strEmail As String = txtMELNEZOEmail.Text

            Select Case True

                Case strEmail.EndsWith("@gmail.com")
                    smtpGmail()

                Case strEmail.EndsWith("@yahoo.com")
                    smtpYahoo()

                Case strEmail.EndsWith("@live.com")
                    smtpLive()

                Case strEmail.EndsWith("@hotmail.com")
                    smtpHotmail()

                Case Else
                    smtpOther()

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Unchecking unlocks the fields for manual input. Rechecking reruns detection on the current
    ''' address, so the presets reapply at once.
    ''' </summary>
    Private Sub chbAutomatic_CheckedChanged(sender As Object, e As EventArgs) Handles chbAutomatic.CheckedChanged
        If chbAutomatic.Checked = False Then
            smtpOther()
        Else
            txtUserEmail_TextChanged(sender, e)
        End If

    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim intPort As Integer
        ' Save validates only the port. An empty or non-numeric port marks its label and nothing
        ' is sent.
        If Not Integer.TryParse(txtSMTPPort.Text, intPort) Then
            lblV_SMTPPort.Text = "*"
            Exit Sub
        End If

        glistMessageForServer.Clear()

        glistMessageForServer.Add(221) 'class
        glistMessageForServer.Add(25) 'type


        Dim btArray() As Byte
        Dim intLength As Integer

        btArray = System.Text.Encoding.UTF8.GetBytes(txtMELNEZOEmail.Text)
        intLength = btArray.Length
        glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
        glistMessageForServer.AddRange(btArray)

        btArray = System.Text.Encoding.UTF8.GetBytes(txtMELNEZOPassword.Text)
        intLength = btArray.Length
        glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
        glistMessageForServer.AddRange(btArray)

        btArray = System.Text.Encoding.UTF8.GetBytes(txtSMTPServer.Text)
        intLength = btArray.Length
        glistMessageForServer.AddRange(System.BitConverter.GetBytes(intLength))
        glistMessageForServer.AddRange(btArray)

        ' Unlike the test send, this path validates only the port, parsed above.
        glistMessageForServer.AddRange(System.BitConverter.GetBytes(intPort))

        ' Unlike the test command, no recipient follows the SSL flag here.
        glistMessageForServer.Add(chbSSL.Checked)

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmMsgboxConnectionLost As New frmNotification(NotificationType.error,
                                                       My.Resources.ServerConnection_DisconectedFromServer,
                                                       NotificationDialogType.OK,
                                                       False,
                                                       Nothing)
            frmMsgboxConnectionLost.Show()
            Exit Sub
        End If

        ' The form closes only after a successful send, so on failure the entered values remain
        ' for another try.
        Me.Close()

    End Sub

    Private Sub txtSMTPPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSMTPPort.KeyPress
        ' Enter (13) and Backspace (8) always pass. Any other key that IsNumeric rejects is
        ' swallowed by setting Handled, which leaves digits as the only characters that can be
        ' typed.
        D = AscW(e.KeyChar)
        e.Handled = CBool(D <> 13 And D <> 8 And Not IsNumeric(e.KeyChar))
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(components, 7, Me.Name)
        ' Lays out the recipient row from the label's actual size. With lblMailTo at Left 10 and
        ' Width 60, txtMailTo starts at 75, and the validation label sits 5 pixels past the
        ' textbox's right edge.
        txtMailTo.Left = lblMailTo.Left + lblMailTo.Width + 5
        lblV_MailTo.Left = txtMailTo.Left + txtMailTo.Width + 5

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "mailsettings.html")
        Catch ex As Exception
            ' A failure to open help is logged with the method name and exception message instead
            ' of being shown or rethrown.
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
End Class
