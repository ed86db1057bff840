''' <summary>
''' Lets the user edit the QR code size and the QR mail subject and two body texts, which are stored
''' in the shared gdtSistem table, and sends any changes to the server. The constructor fills the
''' labels from resources and the size list. Load then replaces the field values with the stored
''' ones. Save compares every field with its stored row. If nothing changed it only shows a notice;
''' otherwise it builds a message in the shared glistMessageForServer buffer and passes it to
''' frmKomunikacija.fnSendCommandToServer.
''' </summary>
Public Class frmQRCode

    Sub New()
        InitializeComponent()
        Me.Text = My.Resources.QRCode
        Me.lblQRSize.Text = My.Resources.QRSize
        ' Fills the list with 20 multiples of 29: 29, 58, … 580.
        For i As Integer = 29 To 580 Step 29
            Me.ComboQRSize.Items.Add(i.ToString())
        Next
        Me.ComboQRSize.Text = "290"
        Me.lblQRMailSubject.Text = My.Resources.MailSubject
        Me.lblQRBody1.Text = My.Resources.QRMailBody1
        Me.lblQRBody2.Text = My.Resources.QRMailBody2
        Me.lblQRHelp.Text = My.Resources.QRHelp
        Me.btnSave.Text = My.Resources.frmSistemParameters_btnSave_Text
    End Sub

    Private Sub frmQRCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' First() throws if gdtSistem has no row with that Parameter, so all four rows must exist
        ' before the form loads.
        Me.ComboQRSize.Text = gdtSistem.Select("Parameter = 'QRSize'").First().Item("Value1").ToString
        Me.txtQRSbject.Text = gdtSistem.Select("Parameter = 'QRMailSubject'").First().Item("Value1").ToString
        Me.txtQRBody1.Text = gdtSistem.Select("Parameter = 'QRMailBody1'").First().Item("Value1").ToString
        Me.txtQRBody2.Text = gdtSistem.Select("Parameter = 'QRMailBody2'").First().Item("Value1").ToString
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The comparison is on plain text, so typing "0290" when "290" is stored counts as a
        ' change.
        If Me.ComboQRSize.Text = gdtSistem.Select("Parameter = 'QRSize'").First().Item("Value1").ToString AndAlso
            Me.txtQRSbject.Text = gdtSistem.Select("Parameter = 'QRMailSubject'").First().Item("Value1").ToString AndAlso
            Me.txtQRBody1.Text = gdtSistem.Select("Parameter = 'QRMailBody1'").First().Item("Value1").ToString AndAlso
            Me.txtQRBody2.Text = gdtSistem.Select("Parameter = 'QRMailBody2'").First().Item("Value1").ToString Then

            Dim frm As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frm.Show()
        Else
            ' The combo also accepts free text, so a size that is not a whole number keeps the form open.
            Dim qrSize As Integer
            If Not Integer.TryParse(Me.ComboQRSize.Text, qrSize) Then
                Me.ComboQRSize.Focus()
                Exit Sub
            End If

            ' The buffer is shared, so it is cleared first to keep earlier content out of this
            ' message, which starts with two fixed bytes.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(221)
            glistMessageForServer.Add(146)

            ' The size is sent as a 4-byte integer in machine byte order.
            glistMessageForServer.AddRange(BitConverter.GetBytes(qrSize))

            ' Each text is sent as its UTF-8 byte count followed by the bytes. For example, "Hi"
            ' gives a length of 2, but "č" alone also gives 2.
            Dim readybyte() As Byte = System.Text.Encoding.UTF8.GetBytes(Me.txtQRSbject.Text)
            glistMessageForServer.AddRange(BitConverter.GetBytes(readybyte.Length))
            glistMessageForServer.AddRange(readybyte)

            readybyte = System.Text.Encoding.UTF8.GetBytes(Me.txtQRBody1.Text)
            glistMessageForServer.AddRange(BitConverter.GetBytes(readybyte.Length))
            glistMessageForServer.AddRange(readybyte)

            readybyte = System.Text.Encoding.UTF8.GetBytes(Me.txtQRBody2.Text)
            glistMessageForServer.AddRange(BitConverter.GetBytes(readybyte.Length))
            glistMessageForServer.AddRange(readybyte)

            ' If sending fails, an error is shown but the form still closes, and gdtSistem is not
            ' updated here.
            If frmKomunikacija.fnSendCommandToServer() = False Then
                Dim frm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frm.Show()
            End If
        End If

        Me.Close()

    End Sub
End Class
