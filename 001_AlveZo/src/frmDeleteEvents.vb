''' <summary>
''' Lets the user choose a cutoff month and asks the server to delete stored events older than it.
''' The constructor sets localized captions, and Load sets defaults: one year back, a picker limit
''' of six months back, and a 24-month period. The system-log and shrink options are shown only when
''' gstrDBType is "SQL". The delete button asks for confirmation twice, then fills the shared
''' glistMessageForServer and sends it through frmKomunikacija.fnSendCommandToServer.
''' </summary>
Public Class frmDeleteEvents
    Public Sub New()

        InitializeComponent()

        Me.Text = My.Resources.DeleteEventsFromDB
        lblWarning.Text = My.Resources.Warning
        lblDeleteEventsExplanation.Text = My.Resources.DeleteEventsWarning
        rbUseDate.Text = My.Resources.DeleteEventDate
        rbUsePeriod.Text = My.Resources.DeleteEventPeriod
        CheckDeleteSystemLog.Text = My.Resources.DeleteSystemLogs
        CheckShrinkDatabase.Text = My.Resources.ShrinkDatabase
        Me.lblMonths.Text = My.Resources.Months
        btnDeleteEvents.Text = My.Resources.DeleteEventsFromDB
    End Sub

    Private Sub frmDeleteEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dtpDate.Value = Now.AddYears(-1)
        ' The picker cannot select a date later than six months before now.
        dtpDate.MaxDate = Now.AddMonths(-6)
        ComboMonths.Text = "24"
        CheckDeleteSystemLog.Visible = gstrDBType = "SQL"
        CheckShrinkDatabase.Visible = gstrDBType = "SQL"

    End Sub

    Private Sub rbUseDate_CheckedChanged(sender As Object, e As EventArgs) Handles rbUseDate.CheckedChanged
        dtpDate.Enabled = rbUseDate.Checked
        ' Exactly one input is active: the date picker when rbUseDate is checked, otherwise the
        ' month count.
        ComboMonths.Enabled = Not rbUseDate.Checked
    End Sub

    Private Sub ComboMonths_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboMonths.SelectedIndexChanged
        ' Moves the picker to the first day of the month N months back, e.g. 15 March with "24"
        ' gives 1 March two years earlier.
        dtpDate.Value = Now.AddMonths(-CInt(ComboMonths.Text)).AddDays(1 - Now.Day)
    End Sub

    Private Sub btnDeleteEvents_Click(sender As Object, e As EventArgs) Handles btnDeleteEvents.Click
        Dim frm As New frmNotification(NotificationType.error, My.Resources.DeleteEventsWarning, NotificationDialogType.Yes_No_Cancel, False, Nothing)
        Dim res As DialogResult = frm.ShowDialog(Me)
        frm.Dispose()

        If res = DialogResult.Yes Then
            frm = New frmNotification(NotificationType.error, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
            res = frm.ShowDialog(Me)
            frm.Dispose()

            If res = DialogResult.Yes Then

                ' The server reads values by position, so the add order must stay as is.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(21) 'instrukcija
                glistMessageForServer.Add(136) 'podInstrukcija
                glistMessageForServer.Add(CheckDeleteSystemLog.Checked)
                glistMessageForServer.Add(CheckShrinkDatabase.Checked)
                If rbUsePeriod.Checked = True Then
                    ' The picker is set to one day before the date N months back, e.g. 1 March
                    ' with "24" gives a day in February, so February is sent.
                    dtpDate.Value = Now.AddMonths(-CInt(ComboMonths.Text)).AddDays(-1)
                End If
                ' The year is sent as an offset from 2000, e.g. 2023 becomes 23.
                glistMessageForServer.Add(dtpDate.Value.Year - 2000)
                glistMessageForServer.Add(dtpDate.Value.Month)

                If frmKomunikacija.fnSendCommandToServer() = False Then
                    'server momentalno ne raspolozliv
                    Dim dlg As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    ' On a failed send, the notice is not modal and this form stays open so the
                    ' user can retry.
                    dlg.Show()
                Else
                    Me.Close()
                End If

            End If
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "deleteeventsfromdatabase.html")
        Catch ex As Exception
            ' Help errors are written to the event table, not shown to the user.
            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
End Class
