Imports System.Globalization

''' <summary>
''' Time and attendance reports: the users or departments, the T&amp;A codes or events, the dates
''' and hours, and one button per report. A report button sends 150/code with the report settings
''' (the fields frmSaveTAReport saves, then the dates); the server answers on the large-data channel
''' and the report opens in the viewer. Saved settings (Reports, Tip 100-112) load from cboxReports.
''' </summary>
Public Class frmTAReport

    ''' <summary>
    ''' The radio captions are set after both resource passes, so these My.Resources values override
    ''' anything those passes gave the three buttons.
    ''' </summary>
    Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name) ''  0=form
        subResourcesInitialization(components, 7, Me.Name) '7=components
        rbPeriods.Text = My.Resources.frmTAReport_rb1_Text
        rbDays.Text = My.Resources.frmTAReport_rb2_Text
        rbEvents.Text = My.Resources.frmTAReport_rb3_Text
    End Sub

    ''' <summary>
    ''' Fills every picker from the global tables and then sets the defaults. Any exception is
    ''' logged through subAddEventToTable, and the form stays open with whatever was filled before
    ''' the failure.
    ''' </summary>
    Private Sub frmTAReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Only rows with FCard = 0 are listed, sorted by Name. Each grid row keeps its RedBr
            ' in Tag, and subSetChecked matches saved lists against that Tag.
            For Each Rw As DataRow In gdtUsers.Select("FCard = 0", "Name")
                dgvUsers.Rows.Add(False, Rw("Name").ToString)
                dgvUsers.Rows(dgvUsers.Rows.Count - 1).Tag = Rw("RedBr").ToString
                cboxUser.Items.Add(Rw("Name").ToString)
            Next
            ' An empty filter expression selects every department row.
            For Each Rw As DataRow In gdtDepartments.Select("", "Name")
                dgvDepartments.Rows.Add(False, Rw("Name").ToString)
                dgvDepartments.Rows(dgvDepartments.Rows.Count - 1).Tag = Rw("RedBr").ToString
                cboxDepartment.Items.Add(Rw("Name").ToString)
            Next
            ' The T&A codes and events, each grid with its own rows.
            For Each dgvX As DataGridView In New DataGridView() {dgvPeriods, dgvDays, dgvEvents}
                ' All three grids get the same event list. Only the visible grid's checks are
                ' sent, so the same tag can be checked in a hidden grid without effect.
                For Each Rw As DataRow In gdtTAEvents.Rows
                    dgvX.Rows.Add(False, Rw("Description").ToString)
                    dgvX.Rows(dgvX.Rows.Count - 1).Tag = Rw("RedBr").ToString
                Next
            Next
            ' When this changes the value, rbFilter_CheckedChanged runs and leaves only the
            ' periods grid visible.
            rbPeriods.Checked = True
            ' The handlers are called directly because setting nothing here would otherwise leave
            ' the pickers' enabled state out of step with the boxes' initial values.
            checkAllUsers_CheckedChanged(Nothing, Nothing)
            chkAllDepartment_CheckedChanged(Nothing, Nothing)

            ' The window opens on the last month up to now, hours 00:00 to 23:59.
            dtpFromDate.Value = Now.AddMonths(-1).Date
            dtpToDate.Value = Now.Date
            dtpStart.Value = Today
            ' Adding 1439 minutes to midnight gives 23:59, so the default hours span the whole
            ' day.
            dtpEnd.Value = Today.AddMinutes(1439)

            ' Only Tip 100 to 112 belong to this form. The combo holds names only, and
            ' btnLoad_Click and btnDelete_Click look the row up again by that name.
            For Each Rw As DataRow In gdtReports.Select("Tip >= 100 AND Tip <= 112", "Name")
                cboxReports.Items.Add(Rw("Name").ToString)
            Next
            ' An empty table leaves the combo with no selection and empty text, so Load and Delete
            ' find no row.
            If cboxReports.Items.Count > 0 Then cboxReports.SelectedIndex = 0
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' The report settings, '|' between fields: 0 tab, 1 view flag, 2 repeat daily, 3 users, 4
    ''' departments, 5 periods, 6 days, 7 events (comma lists of RedBr, "0" for all users or
    ''' departments or for the tab not shown), 8 and 9 hours (M/d/yyyy HH:mm), 10 and 11 dates
    ''' (M/d/yyyy).
    ''' </summary>
    Friend Function fnReportSettings(ByVal blnViewFlag As Boolean) As String
        ' Both lists start as "0", and only the list for the selected tab is replaced, so the
        ' other one always goes out as "0".
        Dim strUsers As String = "0", strDepartments As String = "0"
        ' The tab is recognised by its Name, so any other tab name sends department settings.
        If tabBasic.SelectedTab.Name = "User" Then
            strUsers = Join(fnGetUsersDepartments(checkAllUsers, dgvUsers, cboxUser.Text).ToArray, ",")
        Else
            strDepartments = Join(fnGetUsersDepartments(chkAllDepartment, dgvDepartments, cboxDepartment.Text).ToArray, ",")
        End If
        ' For example, the User tab with users 5 and 9 and period 2 checked, viewed, not repeated,
        ' starts "User|True|False|5,9|0|2|||" before the four time fields.
        Return tabBasic.SelectedTab.Name & "|" & blnViewFlag.ToString & "|" & checkRepeatDaily.Checked.ToString & "|" &
            strUsers & "|" & strDepartments & "|" & fnCheckedTags(dgvPeriods) & "|" & fnCheckedTags(dgvDays) & "|" & fnCheckedTags(dgvEvents) & "|" &
            dtpStart.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" & dtpEnd.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" &
            dtpFromDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" & dtpToDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Tags of the checked rows of a visible grid; a hidden grid gives an empty list.</summary>
    Private Function fnCheckedTags(ByVal dgvX As DataGridView) As String
        Dim lst As New List(Of String)
        ' A hidden grid is skipped, so only the grid chosen by the radio buttons gives tags to
        ' fields 5 to 7.
        If dgvX.Visible Then
            For Each row As DataGridViewRow In dgvX.Rows
                ' A check cell never toggled still holds the False added at load, so CBool gets a
                ' value.
                If CBool(row.Cells(0).Value) Then lst.Add(row.Tag.ToString)
            Next
        End If
        ' With nothing checked, Join of an empty array gives an empty field between the pipes.
        Return Join(lst.ToArray, ",")
    End Function

    ''' <summary>Sends 150/bytReport with the settings as UTF-8 text after its 4-byte length.</summary>
    Private Sub subRequestReport(ByVal bytReport As Byte, ByVal blnViewFlag As Boolean)
        ' Only the dates are compared, so equal dates pass whatever their times. The hour pickers
        ' are not checked against each other.
        If dtpFromDate.Value.Date > dtpToDate.Value.Date Then
            Dim fDates As New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
            fDates.Show()
            Me.ActiveControl = dtpFromDate
            Exit Sub
        End If
        ' The settings are encoded as UTF-8, so the length prefix counts bytes, not characters.
        Dim bytSettings As Byte() = System.Text.Encoding.UTF8.GetBytes(fnReportSettings(blnViewFlag))
        ' fnSendCommandToServer takes no arguments, so the frame is handed over through this
        ' shared list, which is cleared first so nothing from an earlier command is left.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(150)
        glistMessageForServer.Add(bytReport)
        ' BitConverter writes the Integer in machine order, little-endian on Windows. For example,
        ' 60 bytes of settings go as 3C 00 00 00.
        glistMessageForServer.AddRange(BitConverter.GetBytes(bytSettings.Length))
        glistMessageForServer.AddRange(bytSettings)
        ' After a failed send only the error notice shows, and the success notice is skipped.
        If frmKomunikacija.fnSendCommandToServer() = False Then
            Dim f As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            f.Show()
            Exit Sub
        End If
        Dim f2 As New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
        f2.Show()
    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnDetailed.Click, btnShort.Click, btnMonthlyAbsent.Click, btnEvents.Click, btnManualEvents.Click,
        btnFirstLast.Click, btnMaster.Click, btnInOut.Click, btnSummary.Click, btnAttendance.Click, btnAbsences2.Click, btnMaster2.Click, btnMasterShifts.Click
        ' The report byte is the server's (TCPCLIENTCommand.ReportTA*); only Detailed, Short and
        ' Events send a radio state, the others True (as frmSaveTAReport saves them).
        Select Case True
            Case sender Is btnDetailed : subRequestReport(TCPCLIENTCommand.ReportTADetailed, rbPeriods.Checked)
            Case sender Is btnShort : subRequestReport(TCPCLIENTCommand.ReportTAMonthly, rbDays.Checked)
            Case sender Is btnMonthlyAbsent : subRequestReport(TCPCLIENTCommand.ReportTAAbsences, True)
            Case sender Is btnEvents : subRequestReport(TCPCLIENTCommand.ReportTAEvents, rbEvents.Checked)
            Case sender Is btnManualEvents : subRequestReport(TCPCLIENTCommand.ReportTAManual, True)
            Case sender Is btnFirstLast : subRequestReport(TCPCLIENTCommand.ReportTAFirstLast, True)
            Case sender Is btnMaster : subRequestReport(TCPCLIENTCommand.ReportTAMaster, True)
            Case sender Is btnInOut : subRequestReport(TCPCLIENTCommand.ReportTAInOut, True)
            Case sender Is btnSummary : subRequestReport(TCPCLIENTCommand.ReportTASummary, True)
            Case sender Is btnAttendance : subRequestReport(TCPCLIENTCommand.ReportTAAttendance, True)
            Case sender Is btnAbsences2 : subRequestReport(TCPCLIENTCommand.ReportTAAbsent2, True)
            Case sender Is btnMaster2 : subRequestReport(TCPCLIENTCommand.ReportTAMaster2, True)
            Case sender Is btnMasterShifts : subRequestReport(TCPCLIENTCommand.ReportTAMasterShift, True)
        End Select
    End Sub

    ''' <summary>
    ''' This visibility is what fnCheckedTags tests, so it decides which of the three filter fields
    ''' carries tags.
    ''' </summary>
    Private Sub rbFilter_CheckedChanged(sender As Object, e As EventArgs) Handles rbPeriods.CheckedChanged, rbDays.CheckedChanged, rbEvents.CheckedChanged
        dgvPeriods.Visible = rbPeriods.Checked
        dgvDays.Visible = rbDays.Checked
        dgvEvents.Visible = rbEvents.Checked
    End Sub

    ''' <summary>
    ''' Disabling the pickers keeps their earlier checks, and they return when the box is cleared.
    ''' </summary>
    Private Sub checkAllUsers_CheckedChanged(sender As Object, e As EventArgs) Handles checkAllUsers.CheckedChanged
        cboxUser.Enabled = Not checkAllUsers.Checked
        dgvUsers.Enabled = Not checkAllUsers.Checked
    End Sub

    Private Sub chkAllDepartment_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllDepartment.CheckedChanged
        cboxDepartment.Enabled = Not chkAllDepartment.Checked
        dgvDepartments.Enabled = Not chkAllDepartment.Checked
    End Sub

    Private Sub btnDay_Click(sender As Object, e As EventArgs) Handles btnDay.Click
        dtpToDate.Value = dtpFromDate.Value
    End Sub

    Private Sub btnWeek_Click(sender As Object, e As EventArgs) Handles btnWeek.Click
        ' Adding six days makes the span seven days, counting both ends.
        dtpToDate.Value = dtpFromDate.Value.AddDays(6)
    End Sub

    Private Sub btnMonth_Click(sender As Object, e As EventArgs) Handles btnMonth.Click
        ' AddMonths clamps to the last valid day. From day 1 this gives the month's last day. From
        ' day 31, with a 30-day month following, it ends on day 29.
        dtpToDate.Value = dtpFromDate.Value.AddMonths(1).AddDays(-1)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' frmSaveTAReport reads the settings from its owner.
        Dim f As New frmSaveTAReport
        f.Show(Me)
    End Sub

    ''' <summary>
    ''' Puts the saved settings (fields 0 to 9 as frmSaveTAReport writes them) back on the form.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Try
            ' Quotes in the name are doubled for the Select filter, so a name containing an
            ' apostrophe still matches.
            Dim rrReport As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'").FirstOrDefault
            If rrReport Is Nothing Then Exit Sub
            Dim vPodatoci() As String = Split(rrReport("Podatoci").ToString, "|")
            ' A row with fewer than ten fields leaves the form unchanged.
            If vPodatoci.Length < 10 Then Exit Sub

            ' Only Tip 100, 101 and 103 set a radio. Other kinds leave the current grid choice.
            Select Case CInt(rrReport("Tip"))
                Case 100 : rbPeriods.Checked = CBool(vPodatoci(1))
                Case 101 : rbDays.Checked = CBool(vPodatoci(1))
                Case 103 : rbEvents.Checked = CBool(vPodatoci(1))
            End Select
            checkRepeatDaily.Checked = CBool(vPodatoci(2))

            If vPodatoci(0) = "User" Then
                tabBasic.SelectedTab = User
                ' The tab is switched before the checks are set, so the visible list matches field
                ' 3 and field 4 is ignored.
                subSetChecked(dgvUsers, vPodatoci(3), checkAllUsers)
            Else
                tabBasic.SelectedTab = tabDepartment
                subSetChecked(dgvDepartments, vPodatoci(4), chkAllDepartment)
            End If
            ' Passing Nothing as the check box means the filter grids only get row checks.
            subSetChecked(dgvPeriods, vPodatoci(5), Nothing)
            subSetChecked(dgvDays, vPodatoci(6), Nothing)
            subSetChecked(dgvEvents, vPodatoci(7), Nothing)
            ' Only the time of day is taken from the field, and it is placed on today's date.
            dtpStart.Value = Today.Add(TimeSpan.ParseExact(vPodatoci(8), "hh\:mm", CultureInfo.InvariantCulture))
            dtpEnd.Value = Today.Add(TimeSpan.ParseExact(vPodatoci(9), "hh\:mm", CultureInfo.InvariantCulture))
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the rows whose Tag is in the comma list; a list starting with "0" checks the "all"
    ''' box instead.
    ''' </summary>
    Private Sub subSetChecked(ByVal dgvX As DataGridView, ByVal strList As String, ByVal chkAll As CheckBox)
        Dim lst As List(Of String) = Split(strList, ",").ToList
        ' An empty list also counts as all. For example, "0" or "" checks the box, while "5,9"
        ' clears it and checks the rows tagged 5 and 9.
        If chkAll IsNot Nothing Then chkAll.Checked = (strList.Length = 0 OrElse lst(0) = "0")
        For Each row As DataGridViewRow In dgvX.Rows
            ' Rows not in the list are unchecked, so loading replaces earlier checks instead of
            ' adding to them.
            row.Cells(0).Value = lst.Contains(row.Tag.ToString)
        Next
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim rrReport As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'").FirstOrDefault
        If rrReport Is Nothing Then Exit Sub
        ' ShowDialog waits for the answer, so nothing is sent unless the user picks Yes.
        Dim f As New frmNotification(NotificationType.question, My.Resources.DeleteReport & " " & cboxReports.Text, NotificationDialogType.Yes_No, False, Nothing)
        If f.ShowDialog = DialogResult.Yes Then
            ' Delete frame: 160, 3, then the saved report's RedBr as 4 bytes.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(160)
            glistMessageForServer.Add(3)
            ' CInt then gives four machine-order bytes. For example, RedBr 7 goes as 07 00 00 00.
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rrReport("RedBr"))))
            ' The combo and gdtReports are not touched here. The send result only decides whether
            ' the error notice shows.
            If frmKomunikacija.fnSendCommandToServer() = False Then
                Dim frmDisConnect As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmDisConnect.Show()
            End If
        End If
    End Sub

End Class
