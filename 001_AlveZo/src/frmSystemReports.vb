' Lets the user choose system events and time windows for a report, then sends the request to the
' server as a binary command. The event grid and the saved-report list are filled from the shared
' tables gdtEvents and gdtReports. btnShow_Click packs the selections into a pipe-separated text,
' and btnLoad_Click reads a saved text of the same layout back into the controls. Commands are
' built in the shared glistMessageForServer buffer, which is cleared first and then sent by
' frmKomunikacija.fnSendCommandToServer.
Imports System.Text
Public Class frmSystemReports

    Private Sub frmSystemReports_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Public Sub New()

        ' With On Error Resume Next, a failing step here is skipped, so the form can still open
        ' with a partly filled grid.
        On Error Resume Next

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Name)
        subResourcesInitialization(components, 7, Name)

        ' napolni grid za event-i
        Dim drSelected As DataRow() = gdtEvents.Select("Event > 10000", gdtEvents.Columns(1).ColumnName & " ASC")
        For Each dr As DataRow In drSelected
            ' Each grid row holds the event text in cell 0, an unchecked box in cell 1 and the
            ' event code in cell 2; the other handlers use these cell indexes.
            dgvEvents.Rows.Add(dr.Item(gdtEvents.Columns(1).ColumnName).ToString, False, dr.Item("Event").ToString)
        Next

    End Sub

    Private Sub frmSystemReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        frmMain.Cursor = Cursors.WaitCursor

        ' The default date range runs from one month ago to now.
        dtpFromDate.Value = Now.AddMonths(-1)
        dtpToDate.Value = Now

        ' Only saved reports whose Tip is 200 go into the combo box, sorted by name, so Load and
        ' Delete can find them by name.
        For Each row As DataRow In gdtReports.Select("Tip = " & 200.ToString, "Name")

            cboxReports.Items.Add(row("Name").ToString)

        Next

        frmMain.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' btnLoad_Click also calls this handler, with Nothing arguments, to tick every event.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click

        For Each row As DataGridViewRow In dgvEvents.Rows

            row.Cells(1).Value = True

        Next

    End Sub

    Private Sub btnCleasAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click

        For Each row As DataGridViewRow In dgvEvents.Rows

            row.Cells(1).Value = False

        Next

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim frmSaveSystemReport As New frmSaveSystemReport

        frmSaveSystemReport.Show(Me)

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim frmNotification As New frmNotification(NotificationType.question, My.Resources.DeleteReport & " " & cboxReports.Text, NotificationDialogType.Yes_No, False, Nothing)
        If frmNotification.ShowDialog = Windows.Forms.DialogResult.Yes Then

            ' Single quotes are doubled so that a report name containing a quote still forms a
            ' valid filter expression.
            Dim drFilter As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'").FirstOrDefault
            If Not IsNothing(drFilter) Then

                glistMessageForServer.Clear()

                ' DELETE
                glistMessageForServer.Add(&HA0)
                ' Delete filter
                glistMessageForServer.Add(3)
                ' The delete command is the byte &HA0, the byte 3, and then the report's RedBr as
                ' a four-byte integer in machine byte order.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(drFilter("RedBr"))))

                ' Праќање на пораката на серверот
                If frmKomunikacija.fnSendCommandToServer() = False Then
                    Dim frmNotify As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmNotify.Show()
                End If

            End If

        End If

    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        ' If the saved text has too few fields, the failing assignments are skipped and the
        ' remaining ones still run.
        On Error Resume Next

        Dim drReports As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'").FirstOrDefault
        If IsNothing(drReports) Then
            Exit Sub
        End If
        Dim strPodatoci As String = drReports.Item("Podatoci").ToString

        ' The fields are: 0 the event list, 2 the repeat-daily flag, 3 the start time and 4 the
        ' end time; the dates use the invariant culture, matching how btnShow_Click writes them.
        Dim arrList As String() = Split(strPodatoci, "|")

        dtpStart.Value = DateTime.Parse(CStr(arrList(3)), System.Globalization.CultureInfo.InvariantCulture)
        dtpEnd.Value = DateTime.Parse(CStr(arrList(4)), System.Globalization.CultureInfo.InvariantCulture)
        checkRepeatDaily.Checked = CBool(arrList(2))

        Dim strevent As String

        Select Case arrList(0)

            ' A stored event list of "0" means all events.
            Case "0"
                btnSelectAll_Click(Nothing, Nothing)
            Case Else

                btnCleasAll_Click(Nothing, Nothing)

                ' The list is split on ", ", the same separator btnShow_Click joins with, and each
                ' code ticks every row whose cell 2 matches it.
                For Each strevent In Split(arrList(0), ", ")

                    For Each row As DataGridViewRow In dgvEvents.Rows
                        If row.Cells(2).Value.ToString = strevent Then
                            row.Cells(1).Value = True
                        End If
                    Next

                Next

        End Select

    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click

        ' podatoci
        ' Eventlist|Почетно време|Repeatdaily|start datum 'paket event'|stop datum 'paket event'

        Dim strEvents As New List(Of String)
        For Each row As DataGridViewRow In dgvEvents.Rows
            If CBool(row.Cells(1).Value) = True Then
                strEvents.Add(row.Cells(2).Value.ToString)
            End If
        Next

        Dim strEventsList As String = Join(strEvents.ToArray, ", ")
        If IsNothing(strEventsList) Then
            strEventsList = "0"
        End If

        ' For example, with events 10001 and 10005 ticked, the text starts "10001, 10005|0|False|"
        ' and continues with the start and end times and then the from and to dates.
        Dim PodatociZaFilter As String = _
          strEventsList & _
          "|0" & _
          "|" & checkRepeatDaily.Checked.ToString & _
          "|" & dtpStart.Value.ToString("M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture) & _
          "|" & dtpEnd.Value.ToString("M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture) & _
          "|" & dtpFromDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & _
          "|" & dtpToDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim binData() As Byte = Encoding.UTF8.GetBytes(PodatociZaFilter)

        glistMessageForServer.Clear()

        ' SELECT
        glistMessageForServer.Add(&H96)

        ' Select report
        glistMessageForServer.Add(28)
        ' The length prefix is the UTF-8 byte count, not the character count, so a Cyrillic
        ' character adds two to it.
        glistMessageForServer.AddRange(BitConverter.GetBytes(binData.Length))
        glistMessageForServer.AddRange(binData)

        ' Праќање на пораката на серверот
        If frmKomunikacija.fnSendCommandToServer() = False Then
            Dim frmNotify As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotify.Show()
            ' The success notice is shown only when the send succeeds.
            Exit Sub
        End If

        Dim frm As New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
        frm.Show()

    End Sub

    Private Sub btnDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDay.Click

        dtpToDate.Value = Me.dtpFromDate.Value.AddDays(1)
        ' Each range button moves the end date forward from the start date, here by one day, and
        ' also sets the end time equal to the start time.
        dtpEnd.Value = dtpStart.Value

    End Sub

    Private Sub btnWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeek.Click

        dtpToDate.Value = Me.dtpFromDate.Value.AddDays(7)
        dtpEnd.Value = dtpStart.Value

    End Sub

    Private Sub btnMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonth.Click

        dtpToDate.Value = Me.dtpFromDate.Value.AddMonths(1)
        dtpEnd.Value = dtpStart.Value

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Try
            ' If the help file cannot be opened, the exception message is shown in a notification
            ' instead.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "systemreports.html")

        Catch ex As Exception
            Dim frm As frmNotification = New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frm.Show()
        End Try
    End Sub

End Class
