Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Public Class frmIOReports
    Dim Q As String
    Dim W As String
    Dim nodeX As New TreeNode
    Dim Godina As String
    Dim Mesec As String
    Dim intC As Integer
    Dim blnLoad As Boolean
    Dim strNastaniFile As String


    Private daSistem As OleDbDataAdapter
    Private daSistemSQL As SqlDataAdapter

    ''' <summary>
    ''' Event codes offered in the door-event filter. Each code also selects the resource string
    ''' "EventX" plus the code for its label. btnShow_Click uses the whole list when no filter row
    ''' is checked.
    ''' </summary>
    Private ReadOnly DoorEvents() As String = {"128", "129", "130", "131", "132", "133", "136", "137", "138", "150",
                                               "151", "152", "153", "154"}
    ''' <summary>
    ''' Fills every caption from the resources. It then adds one door-event filter row per
    ''' DoorEvents code, checked by default, so a fresh form reports all door events.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = My.Resources.IOReports
        groupTime.Text = My.Resources.frmIOReports_GroupBox1_Text
        lblFrom.Text = My.Resources.repFrom
        btnDay.Text = My.Resources.frmIOReports_btnDay_Text
        btnWeek.Text = My.Resources.frmIOReports_btnWeek_Text
        btnMonth.Text = My.Resources.frmIOReports_btnMonth_Text
        lblTo.Text = My.Resources.repTo
        checkRepeatDaily.Text = My.Resources.frmIOReports_checkRepeatDaily_Text

        colController.HeaderText = My.Resources.Controller
        tabFI.Text = My.Resources.Inputs
        tabFO.Text = My.Resources.Outputs
        tabDoors.Text = My.Resources.frmIOReports_tabDoors_Text
        colFI.HeaderText = My.Resources.FreeInput
        colFIName.HeaderText = My.Resources.repName
        colFO.HeaderText = My.Resources.FreeOutput
        colFOName.HeaderText = My.Resources.repName
        colDoor.HeaderText = My.Resources.repDoor
        colDoorName.HeaderText = My.Resources.repName

        groupFilter.Text = My.Resources.frmReportAccess_gbFilter_Text
        btnCheckAll.Text = My.Resources.CheckAll
        btnClearAll.Text = My.Resources.frmIDReports_tsmiDgvClearAll_Text

        colDoorEventName.HeaderText = My.Resources.repEvent

        For Each doorNum In DoorEvents
            ' Each row holds the checked state, the localized event label and the raw event code.
            ' btnShow_Click reads the check and the code back from these rows.
            dgvDoorEventFilter.Rows.Add(True, My.Resources.ResourceManager.GetString($"EventX{doorNum}"), doorNum)
        Next

        btnShow.Text = My.Resources.frmReportAccess_btnShow_Text

    End Sub
    ''' <summary>
    ''' Lists the controllers from gdtControlers and picks the default date range. blnLoad keeps
    ''' RowEnter from reloading the item grids for each added row, so the grids are filled once
    ''' afterwards for whichever row ended up current.
    ''' </summary>
    Private Sub frmIOReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        blnLoad = True
        dgvControllers.Rows.Clear()
        For Each xrow As DataRow In gdtControlers.Rows
            dgvControllers.Rows.Add({xrow("Name").ToString})
            ' The row Tag keeps RedBr as text. RowEnter turns it into intC to select that
            ' controller's inputs, outputs and doors.
            dgvControllers.Rows(dgvControllers.Rows.Count - 1).Tag = xrow("RedBr").ToString
        Next
        blnLoad = False
        ' Mono makes the first row current while the rows are added (blnLoad), so its items are listed here
        If dgvControllers.CurrentRow IsNot Nothing Then dgvControllers_RowEnter(dgvControllers, New DataGridViewCellEventArgs(0, dgvControllers.CurrentRow.Index))
        ' The default range runs from one month ago up to now, taken from the clock when the form
        ' loads.
        dtpFromDate.Value = Now.AddMonths(-1)
        dtpToDate.Value = Now
    End Sub
   
    ''' <summary>
    ''' Refills the inputs, outputs and doors grids with the entered controller's rows from gdtFI,
    ''' gdtFO and gdtDoors. Each row starts unchecked, and its Tag keeps RedBr, which btnShow_Click
    ''' writes into the IN list.
    ''' </summary>
    Private Sub dgvControllers_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvControllers.RowEnter
        On Error Resume Next
        ' While Load is adding controller rows this handler must do nothing. Load calls it once
        ' when it finishes.
        If blnLoad Then Exit Sub
        If IsNothing(dgvControllers.CurrentRow) Then Exit Sub
        ' The Tag text becomes an Integer here, so a Tag of "5" gives the filter "Controller = 5".
        intC = dgvControllers.Rows(e.RowIndex).Tag
        dgvFI.Rows.Clear()
        For Each xrow As DataRow In gdtFI.Select("Controller = " & intC.ToString)
            dgvFI.Rows.Add({False, xrow("FI").ToString, xrow("Name").ToString})
            dgvFI.Rows(dgvFI.Rows.Count - 1).Tag = xrow("RedBr").ToString
        Next
        dgvFO.Rows.Clear()
        For Each xrow As DataRow In gdtFO.Select("Controller = " & intC.ToString)
            dgvFO.Rows.Add({False, xrow("FO").ToString, xrow("Name").ToString})
            dgvFO.Rows(dgvFO.Rows.Count - 1).Tag = xrow("RedBr").ToString
        Next
        dgvDoors.Rows.Clear()
        For Each xrow As DataRow In gdtDoors.Select("Controller = " & intC.ToString)
            dgvDoors.Rows.Add({False, xrow("Door").ToString, xrow("Name").ToString})
            dgvDoors.Rows(dgvDoors.Rows.Count - 1).Tag = xrow("RedBr").ToString
        Next
    End Sub

    ''' <summary>
    ''' Builds the condition Q from the open tab and sets gstrReport. Names of checked items are
    ''' appended to gstrRepFilter. It then packs the controller, dates, times, repeat flag, report
    ''' and Q into one pipe-separated text, frames it in glistMessageForServer and asks
    ''' frmKomunikacija to send it.
    ''' </summary>
    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        On Error Resume Next
        Q = ""
        Select Case tabFilter.SelectedTab.Name
            Case "tabFI"
                gstrReport = "crFI.rpt"
                If dgvFI.Rows.Count > 0 Then
                    For i As Integer = 0 To dgvFI.Rows.Count - 1
                        ' Column 0 is the checkbox. A checked row adds its Tag to the IN list, and
                        ' its column-2 name joins gstrRepFilter, separated by ", ".
                        If dgvFI(0, i).Value Then
                            If Q.Length = 0 Then
                                Q = " Nastani.FI IN (" & dgvFI.Rows(i).Tag.ToString
                            Else
                                Q += "," & dgvFI.Rows(i).Tag.ToString
                            End If
                            If gstrRepFilter.Length = 0 Then gstrRepFilter = dgvFI(2, i).Value.ToString Else gstrRepFilter += ", " & dgvFI(2, i).Value.ToString
                        End If
                    Next
                End If
                ' With inputs 3 and 7 checked, Q becomes " Nastani.FI IN (3,7) AND Nastani.Nastan
                ' IN (134,135,180,181)". With none checked, only the Nastan condition is sent.
                If Q.Length > 0 Then
                    Q += ") AND Nastani.Nastan IN (134,135,180,181)"
                Else
                    Q = " Nastani.Nastan IN (134,135,180,181)"
                End If
            Case "tabFO"
                gstrReport = "FOReport"
                If dgvFO.Rows.Count > 0 Then
                    For i As Integer = 0 To dgvFO.Rows.Count - 1
                        If dgvFO(0, i).Value Then
                            If Q.Length = 0 Then
                                Q = " Nastani.FO IN (" & dgvFO.Rows(i).Tag.ToString
                            Else
                                Q += "," & dgvFO.Rows(i).Tag.ToString
                            End If
                            If gstrRepFilter.Length = 0 Then gstrRepFilter = dgvFO(2, i).Value.ToString Else gstrRepFilter += ", " & dgvFO(2, i).Value.ToString
                        End If
                    Next
                End If
                ' Same pattern as inputs, but the event condition is the 139 to 144 range or 69.
                If Q.Length > 0 Then
                    Q += ") AND ((Nastani.Nastan BETWEEN 139 AND 144) OR (Nastani.Nastan = 69))"
                Else
                    Q = " ((Nastani.Nastan BETWEEN 139 AND 144) OR (Nastani.Nastan = 69))"
                End If
            Case "tabDoors"
                gstrReport = "DoorsReport"
                If dgvDoors.Rows.Count > 0 Then
                    For i As Integer = 0 To dgvDoors.Rows.Count - 1
                        If dgvDoors(0, i).Value Then
                            If Q.Length = 0 Then
                                Q = " Nastani.Vrata IN (" & dgvDoors.Rows(i).Tag.ToString
                            Else
                                Q += "," & dgvDoors.Rows(i).Tag.ToString
                            End If
                            If gstrRepFilter.Length = 0 Then gstrRepFilter = dgvDoors(2, i).Value.ToString Else gstrRepFilter += ", " & dgvDoors(2, i).Value.ToString
                        End If
                    Next
                End If

                ' Collects the codes of the checked door-event filter rows for the Nastan IN list.
                Dim selectedEvents As New List(Of String)
                For Each row As DataGridViewRow In dgvDoorEventFilter.Rows
                    If CBool(row.Cells(colDoorEventFilterCheck.Index).Value) Then
                        selectedEvents.Add(row.Cells(colDoorEventIndex.Index).Value.ToString)
                    End If
                Next

                ' An empty selection is widened to every DoorEvents code, so Clear All gives the
                ' same result as Check All.
                If selectedEvents.Count = 0 Then
                    selectedEvents.AddRange(DoorEvents)
                End If

                ' With door tag 2 and events 128 and 129 checked, Q becomes " Nastani.Vrata IN (2)
                ' AND Nastani.Nastan IN (128,129)".
                If Q.Length > 0 Then
                    Q += $") AND Nastani.Nastan IN ({Join(selectedEvents.ToArray(), ",")})"
                Else
                    Q = $" Nastani.Nastan IN ({Join(selectedEvents.ToArray(), ",")})"
                End If

        End Select
        ' Nothing is sent without a current controller, although Q and gstrReport are already set.
        If IsNothing(dgvControllers.CurrentRow) Then Exit Sub
        ' The fields are: controller name, from date, to date, start date-time, end date-time,
        ' then the repeat flag, report and Q. The invariant culture with M/d/yyyy keeps the text
        ' the same whatever the user's regional settings.
        Dim strFullText As String = dgvControllers(0, dgvControllers.CurrentRow.Index).Value.ToString & _
            "|" & dtpFromDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" & _
            dtpToDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" & _
            dtpStart.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" & _
            dtpEnd.Value.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|"


        If checkRepeatDaily.Checked Then
            strFullText &= "True"
        Else
            strFullText &= "False"
        End If
        strFullText &= "|" & gstrReport & "|" & Q
        ' The length field counts UTF-8 bytes, not characters, so non-ASCII names give a byte
        ' count larger than the string length.
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strFullText)
        ' The shared buffer is emptied first, so it holds only this message: two fixed header
        ' bytes, a 4-byte length from BitConverter in machine byte order, then the text.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(&H96)
        glistMessageForServer.Add(&H1E)
        glistMessageForServer.AddRange(BitConverter.GetBytes(bytes.Length))
        glistMessageForServer.AddRange(bytes)

        ' A False result shows an error notification with OK. Otherwise a success notification is
        ' shown.
        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show()
        Else
            Dim frmNotif As New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
            frmNotif.Show()
        End If
    End Sub
    ''' <summary>
    ''' The quick-range buttons set To from From and copy the start time into the end time. One day
    ''' after From gives a span that starts and ends at the same clock time.
    ''' </summary>
    Private Sub btnDay_Click(sender As Object, e As EventArgs) Handles btnDay.Click
        dtpToDate.Value = dtpFromDate.Value.AddDays(1)
        dtpEnd.Value = dtpStart.Value
    End Sub
    Private Sub btnWeek_Click(sender As Object, e As EventArgs) Handles btnWeek.Click
        dtpToDate.Value = dtpFromDate.Value.AddDays(7)
        dtpEnd.Value = dtpStart.Value
    End Sub
    ''' <summary>
    ''' AddMonths falls back to the month's last valid day, so From on the 31st of January gives To
    ''' on the last day of February.
    ''' </summary>
    Private Sub btnMonth_Click(sender As Object, e As EventArgs) Handles btnMonth.Click
        dtpToDate.Value = dtpFromDate.Value.AddMonths(1)
        dtpEnd.Value = dtpStart.Value
    End Sub
   
    ''' <summary>
    ''' Opens the report topic in gstrHelpFile. Any failure, such as an unset or unreachable file,
    ''' appears as an information notification.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "loadreportwindow0.html")
        Catch ex As Exception
            Dim frmNotif As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
        End Try
    End Sub

    Private Sub tabFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabFilter.SelectedIndexChanged
        ' The event filter applies only to doors, so it is shown only when the selected index
        ' equals tabDoors' TabIndex. This relies on that TabIndex matching the tab's position.
        groupFilter.Visible = tabFilter.SelectedIndex = tabDoors.TabIndex
    End Sub

    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles btnCheckAll.Click
        ' Checks every door-event filter row.
        For Each row As DataGridViewRow In dgvDoorEventFilter.Rows
            row.Cells(colDoorEventFilterCheck.Index).Value = True
        Next
    End Sub

    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        ' Unchecks every row. btnShow_Click treats that as all events selected.
        For Each row As DataGridViewRow In dgvDoorEventFilter.Rows
            row.Cells(colDoorEventFilterCheck.Index).Value = False
        Next
    End Sub
End Class
