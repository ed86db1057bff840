''' <summary>
''' Builds an access report request and sends it to the server. On load it fills the user and
''' department grids and the reader, door, area and site filter grids from the shared global tables.
''' btnShow then reads the chosen tab, the visible filter grid and the date pickers into one
''' pipe-separated string and sends it. btnLoad splits the same layout back out of a saved report's
''' Podatoci column, so the field positions must stay in step between the two handlers. Each rb
''' handler leaves at most one filter grid visible, and btnShow, subSelect and btnLoad use that
''' visibility to decide which grid counts. Server messages go through the shared
''' glistMessageForServer buffer, which is cleared and refilled before each
''' frmKomunikacija.fnSendCommandToServer call.
''' </summary>
Public Class frmReportAccess


    ''' <summary>
    ''' Holds the filter expression built for each door in the load handler, so it is overwritten on
    ''' every pass of the doors loop.
    ''' </summary>
    Dim Q As String
    ''' <summary>
    ''' Loop counter shared by the two combo box handlers; being a form field, its last value stays
    ''' behind after each search.
    ''' </summary>
    Dim X As Integer

    Private Sub frmReportAccess_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmSingleUserReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With On Error Resume Next a failing step moves on to the next statement, so the wait
        ' cursor set here is still reset at the end of the handler.
        On Error Resume Next
        frmMain.Cursor = Cursors.WaitCursor

        'FUNKCIJATA OD MODUL
        dgvUsers.Rows.Clear()
        dgvDepartments.Rows.Clear()
        ' Unticks any checkbox left in the two grids; both were just emptied, so this only has an
        ' effect if rows already exist.
        subClearDgvRecordsChecked(dgvUsers)
        subClearDgvRecordsChecked(dgvDepartments)

        'Prvo se polni gridot so users/departments
        cboxUser.Items.Add(My.Resources.AllUsers)
        cboxUser.DataSource = gdtUsers
        cboxUser.DisplayMember = "Name"
        cboxUser.Text = My.Resources.AllUsers

        ' Each grid row keeps the table's RedBr value as a string in its Tag; btnShow later joins
        ' these tags into the ID lists sent to the server.
        For Each Rw As DataRow In gdtUsers.Select("", "Name")
            dgvUsers.Rows.Add(Rw("Name").ToString)
            dgvUsers.Rows(dgvUsers.Rows.Count - 1).Tag = Rw("RedBr").ToString
        Next

        ' Keeps the combo in line with the "all users" checkbox as it stands when the form opens,
        ' matching what checkAllUsers_CheckedChanged does later.
        cboxUser.Enabled = Not checkAllUsers.Checked

        cboxDepartment.Items.Add(My.Resources.AllDepartments)
        cboxDepartment.DataSource = gdtDepartments
        cboxDepartment.DisplayMember = "Name"
        cboxDepartment.Text = My.Resources.AllDepartments

        For Each Rw As DataRow In gdtDepartments.Select("", "Name")
            dgvDepartments.Rows.Add(Rw("Name").ToString)
            dgvDepartments.Rows(dgvDepartments.Rows.Count - 1).Tag = Rw("RedBr").ToString
        Next

        'Potoa se polni gridot od dodatni filteri
        'Reader
        dgvReaders.Rows.Clear()
        dgvDoors.Rows.Clear()

        For Each Rw As DataRow In gdtReaders.Select("", "Name")
            ' Only readers whose RedBr is above 2 are listed, and only when both the entry area
            ' and that area's site can be found; otherwise the reader is skipped.
            If CInt(Rw("RedBr")) > 2 Then
                ' Rows.Find looks up by the table's primary key, so gdtAreas and gdtSites must
                ' have one set for these lookups to work.
                Dim rrArea As DataRow = gdtAreas.Rows.Find(CInt(Rw("AreaEnter")))
                If Not rrArea Is Nothing Then
                    Dim rrSite As DataRow = gdtSites.Rows.Find(CInt(rrArea("Site")))

                    If Not rrSite Is Nothing Then
                        dgvReaders.Rows.Add(False, Rw("Name").ToString, rrArea("Name").ToString, rrSite("Name").ToString)
                        dgvReaders.Rows(dgvReaders.Rows.Count - 1).Tag = Rw("RedBr").ToString
                    End If
                End If
            End If

        Next

        'Doors
        For Each Rw As DataRow In gdtDoors.Select("", "Name")
            ' Matches readers to this door by controller and door number, e.g. controller 3, door
            ' 1 gives "Controller = 3 AND Door = 1".
            Q = "Controller = " & Rw("Controller").ToString & " AND Door = " & Rw("Door").ToString
            If gdtReaders.Select(Q).Count > 0 Then
                'Pronajdi go prvoto procituvac kaj vratata
                Dim rrReader As DataRow = gdtReaders.Select(Q).First
                Dim rrArea As DataRow = gdtAreas.Rows.Find(CInt(rrReader("AreaEnter")))

                If Not rrArea Is Nothing Then
                    Dim rrSite As DataRow = gdtSites.Rows.Find(CInt(rrArea("Site")))

                    If Not rrSite Is Nothing Then
                        dgvDoors.Rows.Add(False, Rw("Name").ToString, rrArea("Name").ToString, rrSite("Name").ToString)
                        dgvDoors.Rows(dgvDoors.Rows.Count - 1).Tag = Rw("RedBr").ToString
                    End If
                End If
            End If
        Next

        dgvAreas.Rows.Clear()
        For Each Rw As DataRow In gdtAreas.Select("", "Name")
            Dim rrSite As DataRow = gdtSites.Rows.Find(CInt(Rw("Site")))
            If Not rrSite Is Nothing Then
                dgvAreas.Rows.Add(False, Rw("Name").ToString, rrSite("Name").ToString)
                ' Area tags hold an Integer rather than a string; btnShow and btnLoad compare them
                ' through ToString, so both forms give the same text.
                dgvAreas.Rows(dgvAreas.Rows.Count - 1).Tag = CInt(Rw("RedBr"))
            End If
        Next


        'Sites
        dgvSites.Rows.Clear()
        For Each Rw As DataRow In gdtSites.Select("", "Name")
            dgvSites.Rows.Add(False, Rw("Name").ToString)

            dgvSites.Rows(dgvSites.Rows.Count - 1).Tag = Rw("RedBr").ToString
        Next

        ' The default date range runs from one month back up to the current moment.
        dtpFromDate.Value = Now.AddMonths(-1)
        dtpToDate.Value = Now

        'Na kraj ja polni listata so reports
        For Each Rw As DataRow In gdtReports.Select("Tip = 1", "Name")
            cboxReports.Items.Add(Rw("Name").ToString)
        Next

        frmMain.Cursor = Cursors.Default

    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        'Vo zavisnost za koj report e

        Dim lstUserIDs As New List(Of String)
        Dim lstDepartmentIDs As New List(Of String)

        ' Only the list for the selected tab is filled; the other stays empty and becomes an empty
        ' field in the joined string.
        If tabBasic.SelectedTab.Name = "Department" Then
            lstDepartmentIDs = fnGetUsersDepartments(chkAllDepartment, dgvDepartments, cboxDepartment.Text)
        Else
            lstUserIDs = fnGetUsersDepartments(checkAllUsers, dgvUsers, cboxUser.Text)
        End If

        'Prvo prvo sostavi ja listata so site oznakeni
        Dim lstReaders As New List(Of String)
        ' Only the visible grid's ticks are collected. The rb handlers show at most one grid, so
        ' at most one of the readers, doors, areas or sites fields carries IDs.
        If dgvReaders.Visible Then
            For Each Rw As DataGridViewRow In dgvReaders.Rows
                If CBool(Rw.Cells(0).Value) Then
                    lstReaders.Add(Rw.Tag.ToString)
                End If
            Next
        End If


        Dim lstDoors As New List(Of String)
        If dgvDoors.Visible Then
            For Each Rw As DataGridViewRow In dgvDoors.Rows
                If CBool(Rw.Cells(0).Value) Then
                    lstDoors.Add(Rw.Tag.ToString)
                End If
            Next
        End If

        Dim lstAreas As New List(Of String)
        If dgvAreas.Visible Then
            For Each Rw As DataGridViewRow In dgvAreas.Rows
                If CBool(Rw.Cells(0).Value) Then
                    lstAreas.Add(Rw.Tag.ToString)
                End If
            Next
        End If

        Dim lstSites As New List(Of String)
        If dgvSites.Visible Then
            For Each Rw As DataGridViewRow In dgvSites.Rows
                If CBool(Rw.Cells(0).Value) Then
                    lstSites.Add(Rw.Tag.ToString)
                End If
            Next
        End If

        ' The first checked radio button in gbFilter decides the request; if none is checked,
        ' nothing is sent. Its Tag becomes field 1, which btnLoad expects to be None, Readers,
        ' Doors, Areas or Sites.
        For Each myRadioButton As RadioButton In gbFilter.Controls.OfType(Of RadioButton)()
            If myRadioButton.Checked Then
                ' Field order is tab, filter, repeat daily, unknown, users, departments, readers,
                ' doors, areas, sites, start time, end time, from date, to date. A users request
                ' with IDs 5 and 9 and door 12 starts "Users|Doors|False|False|5,9|||12|||". Dates
                ' use the invariant culture, so the text does not depend on the PC's regional
                ' settings.
                Dim strSet As String = tabBasic.SelectedTab.Name & "|" & myRadioButton.Tag.ToString & "|" & _
                       checkRepeatDaily.Checked.ToString & "|" & CheckUnknown.Checked.ToString & "|" & _
                       Join(lstUserIDs.ToArray, ",") & "|" & Join(lstDepartmentIDs.ToArray, ",") & "|" & Join(lstReaders.ToArray, ",") & "|" & Join(lstDoors.ToArray, ",") & "|" & Join(lstAreas.ToArray, ",") & "|" & Join(lstSites.ToArray, ",") & "|" & _
                       dtpStart.Value.ToString("M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture) & "|" & _
                       dtpEnd.Value.ToString("M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture) & "|" & _
                       dtpFromDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "|" & dtpToDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                Dim bytResponseUser As Byte() = System.Text.Encoding.UTF8.GetBytes(strSet)

                glistMessageForServer.Clear()
                glistMessageForServer.Add(150) '&H96 = Report
                glistMessageForServer.Add(27) 'sub command
                ' The message layout is two command bytes, then the payload length as a 4-byte
                ' Integer in the machine's byte order, then the UTF-8 payload bytes; the length
                ' counts bytes, not characters.
                glistMessageForServer.AddRange(BitConverter.GetBytes(bytResponseUser.Count))
                glistMessageForServer.AddRange(bytResponseUser)

                ' On a failed send the error notification is shown and the success notice is
                ' skipped.
                If frmKomunikacija.fnSendCommandToServer() = False Then
                    Dim f As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    f.Show()
                    Exit Sub
                End If

                Dim f2 As New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
                f2.Show()

                ' Leaves after the first checked radio button, so only one request is sent per
                ' click.
                Exit Sub
            End If
        Next
    End Sub

    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        subSelect(True)
    End Sub

    Private Sub tsmiClearAll_Click(sender As Object, e As EventArgs) Handles tsmiClearAll.Click
        subSelect(False)
    End Sub

    Private Sub subSelect(blnX As Boolean)
        On Error Resume Next
        ' Works on whichever filter grid is visible; later checks take priority, and dgvReaders is
        ' used when none of the other three is visible.
        Dim dgvX As DataGridView = dgvReaders
        If dgvDoors.Visible Then dgvX = dgvDoors

        If dgvAreas.Visible Then dgvX = dgvAreas
        If dgvSites.Visible Then dgvX = dgvSites

        For Each Rw As DataGridViewRow In dgvX.Rows
            Rw.Cells(0).Value = blnX
        Next
    End Sub

    Private Sub checkAllUsers_CheckedChanged(sender As Object, e As EventArgs) Handles checkAllUsers.CheckedChanged
        cboxUser.Enabled = Not checkAllUsers.Checked
        dgvUsers.Enabled = Not checkAllUsers.Checked
    End Sub

    ''' <summary>
    ''' Both resource calls must run after InitializeComponent, because they work on controls and
    ''' components that it creates.
    ''' </summary>
    Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name) ''  0=form

        subResourcesInitialization(components, 7, Me.Name) '7=components


        tabBasic.ImageList = ilIkoni
        tsmiClearAll.Image = ilIkoni.Images.Item("Delete")
        tsmiSelectAll.Image = ilIkoni.Images.Item("Enable")

        tsmiDgvClearAll.Image = ilIkoni.Images.Item("Delete")

        Users.ImageKey = "SingleUser"
        Department.ImageKey = "UserGroup"

        ' Stacks the area, site and door grids exactly over the reader grid, so switching
        ' visibility in the rb handlers swaps which grid fills the same spot.
        dgvAreas.Top = dgvReaders.Top
        dgvAreas.Width = dgvReaders.Width
        dgvAreas.Height = dgvReaders.Height
        dgvAreas.Left = dgvReaders.Left

        dgvSites.Top = dgvReaders.Top
        dgvSites.Width = dgvReaders.Width
        dgvSites.Height = dgvReaders.Height
        dgvSites.Left = dgvReaders.Left

        dgvDoors.Top = dgvReaders.Top
        dgvDoors.Width = dgvReaders.Width
        dgvDoors.Height = dgvReaders.Height
        dgvDoors.Left = dgvReaders.Left


    End Sub

    Private Sub CheckUnknown_CheckedChanged(sender As Object, e As EventArgs) Handles CheckUnknown.CheckedChanged
        checkAllUsers.Enabled = Not CheckUnknown.Checked
        ' The combo is enabled only when neither the unknown option nor "all users" is ticked;
        ' dgvUsers is left as it is here.
        cboxUser.Enabled = Not CheckUnknown.Checked AndAlso Not checkAllUsers.Checked
    End Sub

    Private Sub rb0_CheckedChanged(sender As Object, e As EventArgs) Handles rb0.CheckedChanged
        dgvAreas.Visible = False
        dgvDoors.Visible = False
        dgvReaders.Visible = False
        dgvSites.Visible = False
    End Sub
    Private Sub rb1_CheckedChanged(sender As Object, e As EventArgs) Handles rb1.CheckedChanged
        dgvAreas.Visible = False
        dgvDoors.Visible = False
        ' Each rb handler shows only its own grid and hides the rest. btnLoad sets these radio
        ' buttons to bring the right grid into view before ticking rows.
        dgvReaders.Visible = True
        dgvSites.Visible = False

    End Sub

    Private Sub rb2_CheckedChanged(sender As Object, e As EventArgs) Handles rb2.CheckedChanged
        dgvAreas.Visible = False
        dgvDoors.Visible = True
        dgvReaders.Visible = False
        dgvSites.Visible = False
    End Sub

    Private Sub rb3_CheckedChanged(sender As Object, e As EventArgs) Handles rb3.CheckedChanged
        dgvAreas.Visible = True
        dgvDoors.Visible = False
        dgvReaders.Visible = False
        dgvSites.Visible = False

    End Sub

    Private Sub rb4_CheckedChanged(sender As Object, e As EventArgs) Handles rb4.CheckedChanged

        dgvAreas.Visible = False
        dgvDoors.Visible = False
        dgvReaders.Visible = False
        dgvSites.Visible = True
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Sets the global flag before frmSaveReport opens, owned by this form.
        gblnNew = True
        Dim f As New frmSaveReport
        f.Show(Me)
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        On Error Resume Next
        'Ja zima vistinskata vrednost od comboboxot
        Dim rrReport() As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'")

        If rrReport.Count = 0 Then Exit Sub
        Dim strPodatoci As String = rrReport(0)("Podatoci").ToString

        ' Split by position in the same field order btnShow writes: 0 tab, 1 filter, 2 repeat
        ' daily, 3 unknown, 4 to 9 ID lists, 10 and 11 start and end time.
        Dim vPodatoci() As String = Split(strPodatoci, "|")
        Dim s As String

        'vrakja vo listata
        dtpStart.Text = vPodatoci(10)
        dtpEnd.Text = vPodatoci(11)
        checkRepeatDaily.Checked = CBool(vPodatoci(2))

        subClearDgvRecordsChecked(dgvUsers)
        subClearDgvRecordsChecked(dgvDepartments)


        Select Case vPodatoci(0)
            Case "Users"
                tabBasic.SelectedTab = Users
                ' A stored user list starting with "0" is taken as all users; a comma-separated
                ' list ticks matching grid rows by Tag.
                Select Case vPodatoci(4).Chars(0).ToString
                    Case "0" 'Site user-i
                        checkAllUsers.Checked = True

                    Case Else
                        If vPodatoci(4).Contains(",") Then
                            checkAllUsers.Checked = False
                            For Each s In Split(vPodatoci(4), ",")
                                For Each Row As Windows.Forms.DataGridViewRow In dgvUsers.Rows
                                    If Row.Tag.ToString = s Then
                                        Row.Cells("UserChecked").Value = True
                                        Exit For
                                    End If
                                Next
                            Next
                        Else
                            ' A single ID with no comma is looked up in gdtUsers; if it is not
                            ' found, the form falls back to all users, and if it is found, only
                            ' the combo text is set and no grid row is ticked.
                            Dim rr As DataRow = gdtUsers.Rows.Find(CInt(vPodatoci(4)))

                            If rr Is Nothing Then
                                checkAllUsers.Checked = True
                            Else
                                checkAllUsers.Checked = False
                                'vo momentov ova ostava vaka , ne si potrebno vo ovie slucai da prevzema od ComboBoxot...
                                cboxUser.Text = rr("Name").ToString
                            End If
                        End If
                End Select

                CheckUnknown.Checked = CBool(vPodatoci(3))

            Case Else
                tabBasic.SelectedTab = Department
                ' Departments have no single-ID branch: Split on a value without commas returns
                ' that one value, so its row is still ticked.
                Select Case vPodatoci(5).Chars(0).ToString
                    Case "0" 'Site departmanti
                        chkAllDepartment.Checked = True

                    Case Else

                        chkAllDepartment.Checked = False
                        For Each s In Split(vPodatoci(5), ",")
                            For Each Row As Windows.Forms.DataGridViewRow In dgvDepartments.Rows
                                If Row.Tag.ToString = s Then
                                    Row.Cells("DepartmentChecked").Value = True
                                    Exit For
                                End If
                            Next
                        Next
                End Select

        End Select

        'Filterite
        Select Case vPodatoci(1)
            Case "None"
                rb0.Checked = True
                ' With no filter chosen there are no grid ticks to restore.
                Exit Sub
            Case "Readers"
                rb1.Checked = True
                ' All ticks are cleared first, so only IDs from the saved report end up checked;
                ' rows whose Tag matches no stored ID stay unticked.
                For Each Row As Windows.Forms.DataGridViewRow In dgvReaders.Rows
                    Row.Cells(0).Value = False
                Next
                For Each s In Split(vPodatoci(6), ",")
                    For Each Row As Windows.Forms.DataGridViewRow In dgvReaders.Rows
                        If Row.Tag.ToString = s Then
                            Row.Cells(0).Value = True
                        End If
                    Next
                Next
            Case "Doors"
                rb2.Checked = True
                For Each Row As Windows.Forms.DataGridViewRow In dgvDoors.Rows
                    Row.Cells(0).Value = False
                Next
                For Each s In Split(vPodatoci(7), ",")
                    For Each Row As Windows.Forms.DataGridViewRow In dgvDoors.Rows
                        If Row.Tag.ToString = s Then
                            Row.Cells(0).Value = True
                        End If
                    Next
                Next
            Case "Areas"
                rb3.Checked = True
                For Each Row As Windows.Forms.DataGridViewRow In dgvAreas.Rows
                    Row.Cells(0).Value = False
                Next
                For Each s In Split(vPodatoci(8), ",")
                    For Each Row As Windows.Forms.DataGridViewRow In dgvAreas.Rows
                        If Row.Tag.ToString = s Then
                            Row.Cells(0).Value = True
                        End If
                    Next
                Next
            Case "Sites"
                rb4.Checked = True
                For Each Row As Windows.Forms.DataGridViewRow In dgvSites.Rows
                    Row.Cells(0).Value = False
                Next
                For Each s In Split(vPodatoci(9), ",")
                    For Each Row As Windows.Forms.DataGridViewRow In dgvSites.Rows
                        If Row.Tag.ToString = s Then
                            Row.Cells(0).Value = True
                        End If
                    Next
                Next
        End Select
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim f As New frmNotification(NotificationType.question, My.Resources.DeleteReport & " " & cboxReports.Text, NotificationDialogType.Yes_No, False, Nothing)

        ' The report is looked up only after the user confirms, using the same quote doubling as
        ' btnLoad.
        If f.ShowDialog = DialogResult.Yes Then
            Dim rrReport As DataRow = gdtReports.Select("Name = '" & cboxReports.Text.Replace("'", "''") & "'").FirstOrDefault


            If Not IsNothing(rrReport) Then


                glistMessageForServer.Clear()
                ' The delete message is two command bytes followed by the report's RedBr as a
                ' 4-byte Integer; gdtReports is not changed here and no success notice is shown.
                glistMessageForServer.Add(160)
                glistMessageForServer.Add(3)
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rrReport("RedBr"))))

                If frmKomunikacija.fnSendCommandToServer() = False Then
                    Dim frmDisConnect As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmDisConnect.Show()


                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Column names are chosen from the grid's Name: any grid not named dgvUsers is treated as the
    ''' departments grid, so it must have DepartmentChecked and DepartmentName columns. An empty
    ''' grid is left untouched.
    ''' </summary>
    Private Sub subClearDgvRecordsChecked(ByRef dgvDatagrid As DataGridView)
        If dgvDatagrid.Rows.Count > 0 Then
            Dim sChecked As String
            Dim sName As String

            Select Case dgvDatagrid.Name
                Case "dgvUsers"
                    sChecked = "UserChecked"
                    sName = "UserName"
                Case Else
                    sChecked = "DepartmentChecked"
                    sName = "DepartmentName"

            End Select
            For Each Row As Windows.Forms.DataGridViewRow In dgvDatagrid.Rows
                ' Each row's name cell is selected as its checkbox is cleared, and the first cell
                ' is selected after the loop.
                Row.Cells(sName).Selected = True
                Row.Cells(sChecked).Value = False
            Next

            dgvDatagrid.Rows(0).Cells(0).Selected = True

        End If

    End Sub

    Private Sub chkAllDepartment_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllDepartment.CheckedChanged
        cboxDepartment.Enabled = Not chkAllDepartment.Checked
        dgvDepartments.Enabled = Not chkAllDepartment.Checked
    End Sub

    Private Sub tsmiDgvClearAll_Click(sender As Object, e As EventArgs) Handles tsmiDgvClearAll.Click

        ' Any tab whose Name is not "Users" clears the departments grid.
        Select Case tabBasic.SelectedTab.Name
            Case "Users"
                subClearDgvRecordsChecked(dgvUsers)
            Case Else
                subClearDgvRecordsChecked(dgvDepartments)


        End Select

    End Sub

    Private Sub cboxUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxUser.SelectedIndexChanged
        If dgvUsers.Rows.Count > 0 Then
            ' Moves the grid's current cell to the first row whose first column equals the combo
            ' text, which scrolls it into view; with duplicate names the earliest row wins, and no
            ' match leaves the grid as it was.
            For X = 0 To dgvUsers.Rows.Count - 1
                If dgvUsers.Item(0, X).Value.ToString = cboxUser.Text Then
                    dgvUsers.CurrentCell = dgvUsers.Item(0, X)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub cboxDepartment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxDepartment.SelectedIndexChanged
        If dgvDepartments.Rows.Count > 0 Then
            For X = 0 To dgvDepartments.Rows.Count - 1
                If dgvDepartments.Item(0, X).Value.ToString = cboxDepartment.Text Then
                    dgvDepartments.CurrentCell = dgvDepartments.Item(0, X)
                    Exit For
                End If
            Next
        End If

    End Sub


    Private Sub btnDay_Click(sender As Object, e As EventArgs) Handles btnDay.Click
        ' Sets the end date one day after the start date and copies the start time into the end
        ' time, so the time window starts and ends at the same time.
        dtpToDate.Value = dtpFromDate.Value.AddDays(1)
        dtpEnd.Value = dtpStart.Value
    End Sub

    Private Sub btnWeek_Click(sender As Object, e As EventArgs) Handles btnWeek.Click
        dtpToDate.Value = dtpFromDate.Value.AddDays(7)
        dtpEnd.Value = dtpStart.Value
    End Sub

    Private Sub btnMonth_Click(sender As Object, e As EventArgs) Handles btnMonth.Click
        ' AddMonths keeps the day of month where it can and clamps to the last day of a shorter
        ' month.
        dtpToDate.Value = dtpFromDate.Value.AddMonths(1)
        dtpEnd.Value = dtpStart.Value
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the topic in the help file named by gstrHelpFile; any failure is shown as a
            ' notification carrying the exception message instead of being raised.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "loadreportwindow.html")
        Catch ex As Exception
            Dim Notification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            Notification.Show()
        End Try
    End Sub
End Class
