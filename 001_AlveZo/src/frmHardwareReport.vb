' Lists controllers from gdtControlers and, on Show, sends the server a report request for the
' selected one. Each grid row's Tag holds that controller's RedBr value. btnShow_Click joins that
' tag, the date range, the start and end times and the daily-repeat flag into one pipe-delimited
' UTF-8 string. It then frames the string in the shared glistMessageForServer buffer and calls
' frmKomunikacija.fnSendCommandToServer. A notification reports the outcome.
Imports System.Globalization
Imports System.Text

Public Class frmHardwareReport
    Private Sub frmHardwareReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        dgvControllers.Rows.Clear()

        For Each dRow As DataRow In gdtControlers.Rows
            dgvControllers.Rows.Add(dRow.Item("Name").ToString)
            ' The row just added is the last one, so Count - 1 finds it; its Tag carries RedBr
            ' into the request.
            dgvControllers.Rows(dgvControllers.Rows.Count - 1).Tag = dRow.Item("RedBr").ToString
        Next

        ' The range defaults to the past month up to now.
        dtpFromDate.Value = Now.AddMonths(-1)
        dtpToDate.Value = Now
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        On Error Resume Next
        If dgvControllers.SelectedRows.Count = 0 Then Exit Sub
        Dim strMessage As String
        ' The invariant culture keeps the date separators and order fixed whatever the machine's
        ' regional settings.
        strMessage = dgvControllers.SelectedRows(0).Tag.ToString & "|" _
            & dtpFromDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" _
            & dtpToDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" _
            & dtpStart.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" _
            & dtpEnd.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|"
        ' The flag is the last field, so no pipe follows it.
        If checkRepeatDaily.Checked = True Then
            strMessage += "True"
        Else
            strMessage += "False"
        End If
        Dim byteArray() As Byte = Encoding.UTF8.GetBytes(strMessage)

        ' The buffer is shared, so it is cleared first to keep stale bytes out of this frame.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(&H96)
        glistMessageForServer.Add(&H1D)
        ' The prefix is the Integer from BitConverter, four bytes, and counts UTF-8 bytes rather
        ' than characters.
        glistMessageForServer.AddRange(BitConverter.GetBytes(byteArray.Length))
        glistMessageForServer.AddRange(byteArray)

        If frmKomunikacija.fnSendCommandToServer() = False Then
            Dim frmNotif = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show()
        Else
            Dim frmNotif = New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name) 'set the control text depends of language settings
        subResourcesInitialization(Me.components, 7, Me.Name)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "hardwarereport.html")
        Catch ex As Exception
            Dim frm = New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frm.Show()
        End Try
    End Sub
End Class
