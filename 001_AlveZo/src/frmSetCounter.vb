''' <summary>
''' Lets the user pick a controller and send it a counter value through the server. The combo lists
''' gdtControlers by Name with RedBr as the value, preselected to the number passed in. Picking
''' another controller resets the value to 0, Maximum copies the chosen row's CounterThreshold, and
''' the key filter keeps typing to digits. After a Yes on the confirmation, the shared
''' glistMessageForServer is rebuilt and frmKomunikacija.fnSendCommandToServer is called.
''' </summary>
Public Class frmSetCounter
    Dim rowControler As DataRow
    Public Sub New(EWS As Integer)
        InitializeComponent()
        Text = My.Resources.Counter
        lblController.Text = My.Resources.Controller
        lblCounterValue.Text = My.Resources.CounterValueToBeSet

        btnMax.Text = My.Resources.Maximum
        btnMin.Text = My.Resources.Minimum

        btnExit.Text = My.Resources.frmCardDetailsUSB_btnClose_Text
        btnSetCounter.Text = My.Resources.SetCounter

        comboController.DataSource = gdtControlers
        comboController.DisplayMember = "Name"
        comboController.ValueMember = "RedBr"
        comboController.SelectedValue = EWS


    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnMin_Click(sender As Object, e As EventArgs) Handles btnMin.Click
        txtCounter.Text = "0"
    End Sub

    Private Sub btnMax_Click(sender As Object, e As EventArgs) Handles btnMax.Click
        txtCounter.Text = CType(comboController.SelectedItem, DataRowView)!CounterThreshold.ToString()
    End Sub

    Private Sub txtCounter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCounter.KeyPress
        ' Codes 48 to 57 are the digits 0 to 9 and Keys.Back is Backspace (8); every other typed
        ' key is swallowed.
        Select Case AscW(e.KeyChar)
            Case 48 To 57, Keys.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub comboController_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboController.SelectedIndexChanged
        txtCounter.Text = "0"
    End Sub

    Private Sub btnSetCounter_Click(sender As Object, e As EventArgs) Handles btnSetCounter.Click
        Dim frmMsg As New frmNotification(NotificationType.error, My.Resources.SetCounterQuestion & txtCounter.Text & "?", NotificationDialogType.Yes_No, False, Nothing)
        If frmMsg.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            Try
                ' The list is cleared first so nothing left from earlier goes before the command
                ' bytes 2 and &H85.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(2)
                glistMessageForServer.Add(&H85)

                ' BitConverter follows the machine's byte order: on a little-endian machine,
                ' controller 5 with value 300 gives 05 00 00 00 and then 2C 01.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CType(comboController.SelectedValue, Integer)))
                ' Empty text or values above 65535 (five digits allow 99999) throw here, and the
                ' Catch then shows the error with nothing sent.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CType(txtCounter.Text, UInt16)))

                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim frmM As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmM.Show()
                End If
            Catch ex As Exception
                Dim frmErr As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End Try
        End If
    End Sub
End Class
