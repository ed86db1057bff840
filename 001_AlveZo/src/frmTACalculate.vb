' Form that takes a date range from a month calendar, keeps it within the months on display, and
' sends it to the server as one command: a code byte 11, a four-byte length, then UTF-8 text
' "start|end". A notification reports the outcome. The form also opens a help topic.
Imports System.Globalization
Imports System.Text
Public Class frmTACalculate

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim sr As New SelectionRange
        sr = monthData.GetDisplayRange(True)

        ' Clamp both ends to the displayed range so the request covers only what the user can see.
        If monthData.SelectionStart < sr.Start Then
            monthData.SelectionStart = sr.Start
        End If

        If monthData.SelectionEnd > sr.End Then
            monthData.SelectionEnd = sr.End

        End If

        ' The invariant culture keeps the date text the same whatever the user's locale.
        Dim strMessageForServer As String = monthData.SelectionStart.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" & monthData.SelectionEnd.ToString("M/d/yyyy", CultureInfo.InvariantCulture)

        Dim bytBuffer() As Byte = System.Text.Encoding.UTF8.GetBytes(strMessageForServer)

        ' The send call takes no arguments, so this shared list is cleared and fully built before
        ' it runs.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(11)

        ' The length is the UTF-8 byte count, not the character count.
        glistMessageForServer.AddRange(BitConverter.GetBytes(bytBuffer.Length))

        glistMessageForServer.AddRange(bytBuffer)

        ' On failure the form stays open so the user can retry.
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim newNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            newNotification.Show()
            Exit Sub
        End If

        Dim newNotificationSuccess As New frmNotification(NotificationType.information, My.Resources.TACalculationRequestSent, NotificationDialogType.None, True, Nothing)
        newNotificationSuccess.Show()

        Me.Close()

    End Sub

    Private Sub frmT_ACalculate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Me.components, 7, Me.Name)
        btnCalculate.Image = ilIkoni.Images("TACalculation")
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "calculation.html")

        Catch ex As Exception
            ' Help errors are shown to the user instead of being thrown.
            Dim newNotification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            newNotification.Show()
        End Try
    End Sub
End Class
