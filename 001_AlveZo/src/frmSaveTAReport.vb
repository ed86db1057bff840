''' <summary>
''' Saves the owning time-attendance report form's settings as a new named report and sends it to
''' the server. On load, the type list is filled with the report buttons' texts. On Save, an empty
''' or already-used name is rejected. The owner's tab, a type-dependent option, the repeat-daily
''' flag, selected users or departments, checked periods, days and events, and start and end times
''' are joined into one pipe-separated string. The chosen type's text selects the Tip code, and the
''' row is serialized, compressed, framed into glistMessageForServer and sent through
''' frmKomunikacija.
''' </summary>
Public Class frmSaveTAReport
    Private Sub frmSaveTAReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Clear()
        ' Clearing first keeps a reload from duplicating entries. Save matches the chosen text
        ' against the owner's button texts, so both must read the same.
        cboxType.Items.Clear()
        cboxType.Items.Add(frmTAReport.btnDetailed.Text)
        cboxType.Items.Add(frmTAReport.btnShort.Text)
        cboxType.Items.Add(frmTAReport.btnMaster.Text)
        cboxType.Items.Add(frmTAReport.btnMonthlyAbsent.Text)
        cboxType.Items.Add(frmTAReport.btnEvents.Text)
        cboxType.Items.Add(frmTAReport.btnManualEvents.Text)
        cboxType.Items.Add(frmTAReport.btnFirstLast.Text)
        cboxType.Items.Add(frmTAReport.btnInOut.Text)
        cboxType.Items.Add(frmTAReport.btnSummary.Text)
        cboxType.Items.Add(frmTAReport.btnAttendance.Text)
        cboxType.Items.Add(frmTAReport.btnAbsences2.Text)
        cboxType.Items.Add(frmTAReport.btnMaster2.Text)
        cboxType.Items.Add(frmTAReport.btnMasterShifts.Text)
        cboxType.Text = frmTAReport.btnDetailed.Text
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' An empty name keeps the form open; a duplicate name, searched with apostrophes doubled,
        ' shows an error and clears the box.
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If
        If gdtReports.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
            Dim frmObv As New frmNotification(NotificationType.error, My.Resources.Resources.ReportExist, NotificationDialogType.OK, False, Nothing)
            frmObv.Show()
            txtName.Clear()
            Me.ActiveControl = txtName
            Exit Sub
        End If
        ' Owner must be a frmTAReport, because every value below is read from its controls.
        Dim myOwner As frmTAReport = Owner
        Dim strPodatoci As String = myOwner.tabBasic.SelectedTab.Name & "|"
        ' The second field is the radio button that belongs to the chosen type: periods for
        ' Detailed, days for Short, events for Events, and True for every other type.
        Select Case cboxType.Text
            Case myOwner.btnDetailed.Text
                strPodatoci &= myOwner.rbPeriods.Checked.ToString
            Case myOwner.btnShort.Text
                strPodatoci &= myOwner.rbDays.Checked.ToString
            Case myOwner.btnEvents.Text
                strPodatoci &= myOwner.rbEvents.Checked.ToString
            Case Else
                strPodatoci &= "True"
        End Select
        strPodatoci &= "|" & myOwner.checkRepeatDaily.Checked.ToString & "|"
        'Users
        Dim Users As New List(Of String)
        ' Users and departments are each written only when their tab is selected; otherwise the
        ' field is the placeholder 0.
        If myOwner.tabBasic.SelectedTab.Name = "User" Then
            Users = fnGetUsersDepartments(myOwner.checkAllUsers, myOwner.dgvUsers, myOwner.cboxUser.Text)
            strPodatoci &= Join(Users.ToArray, ",") & "|"
        Else
            strPodatoci &= "0|"
        End If
        'Departments
        Dim Departments As New List(Of String)
        If myOwner.tabBasic.SelectedTab.Name = "tabDepartment" Then
            Departments = fnGetUsersDepartments(myOwner.chkAllDepartment, myOwner.dgvDepartments, myOwner.cboxDepartment.Text)
            strPodatoci &= Join(Departments.ToArray, ",") & "|"
        Else
            strPodatoci &= "0|"
        End If
        'Periods
        Dim Periods As New List(Of String)
        If myOwner.dgvPeriods.Visible = True Then
            ' Only rows whose first cell is checked add their Tag; a hidden grid still writes an
            ' empty field, so the field count stays fixed.
            For Each row As DataGridViewRow In myOwner.dgvPeriods.Rows
                If row.Cells(0).Value Then
                    Periods.Add(row.Tag.ToString)
                End If
            Next
        End If
        strPodatoci &= Join(Periods.ToArray, ",") & "|"
        'Days
        Dim Days As New List(Of String)
        If myOwner.dgvDays.Visible = True Then
            For Each row As DataGridViewRow In myOwner.dgvDays.Rows
                If row.Cells(0).Value Then
                    Days.Add(row.Tag.ToString)
                End If
            Next
        End If
        strPodatoci &= Join(Days.ToArray, ",") & "|"
        'Events
        Dim Events As New List(Of String)
        If myOwner.dgvEvents.Visible = True Then
            For Each row As DataGridViewRow In myOwner.dgvEvents.Rows
                If row.Cells(0).Value Then
                    Events.Add(row.Tag.ToString)
                End If
            Next
        End If
        strPodatoci &= Join(Events.ToArray, ",") & "|"
        'Hours
        strPodatoci &= Format(myOwner.dtpStart.Value, "HH:mm") & "|" & Format(myOwner.dtpEnd.Value, "HH:mm")

        Dim nNewRow As DataRow

        ' NewRow takes gdtReports' columns but does not add the row to the table.
        nNewRow = gdtReports.NewRow

        nNewRow("Name") = txtName.Text
        nNewRow("Podatoci") = strPodatoci
        ' Codes follow the type text, not list order: ManualEvents is 105 and FirstLast is 104. If
        ' two buttons share a text, the first Case wins; an unmatched text stores 0 as an Integer
        ' rather than a Byte.
        Select Case cboxType.Text
            Case myOwner.btnDetailed.Text
                nNewRow("Tip") = CByte(100)
            Case myOwner.btnShort.Text
                nNewRow("Tip") = CByte(101)
            Case myOwner.btnMonthlyAbsent.Text
                nNewRow("Tip") = CByte(102)
            Case myOwner.btnEvents.Text
                nNewRow("Tip") = CByte(103)
            Case myOwner.btnManualEvents.Text
                nNewRow("Tip") = CByte(105)
            Case myOwner.btnFirstLast.Text
                nNewRow("Tip") = CByte(104)
            Case myOwner.btnMaster.Text
                nNewRow("Tip") = CByte(106)
            Case myOwner.btnInOut.Text
                nNewRow("Tip") = CByte(107)
            Case myOwner.btnSummary.Text
                nNewRow("Tip") = CByte(108)
            Case myOwner.btnAttendance.Text
                nNewRow("Tip") = CByte(109)
            Case myOwner.btnAbsences2.Text
                nNewRow("Tip") = CByte(110)
            Case myOwner.btnMaster2.Text
                nNewRow("Tip") = CByte(111)
            Case myOwner.btnMasterShifts.Text
                nNewRow("Tip") = CByte(112)
            Case Else
                nNewRow("Tip") = 0
        End Select
        nNewRow("RedBr") = 0

        glistMessageForServer.Clear()
        ' Two fixed leading bytes, then the compressed length low byte first, then the payload; a
        ' 300-byte payload gives length bytes 44 and 1.
        glistMessageForServer.Add(160)
        glistMessageForServer.Add(1)
        Dim compressed() As Byte = fnSerializeAndCompressDATAROW(nNewRow)
        If Not IsNothing(compressed) Then
            glistMessageForServer.Add(compressed.Count And &HFF)
            glistMessageForServer.Add((compressed.Count >> 8) And &HFF)
            glistMessageForServer.AddRange(compressed)
            ' A failed send only shows a notification; the form closes in every case.
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim frmOBV As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmOBV.Show()
            End If
        End If
        myOwner = Nothing
        Me.Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
        ' A key already refused by fnCheckNameBoxKeypress stays refused; otherwise a typed space
        ' is refused too.
        If Not e.Handled Then
            If e.KeyChar = ChrW(Keys.Space) Then
                e.Handled = True
            End If
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' Both calls run after InitializeComponent, so the controls and the components container
        ' already exist.
        subResourcesInitialization(components, 7, Me.Name)
    End Sub
End Class
