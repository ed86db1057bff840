''' <summary>
''' Saves the owning access-report form's current filter choices as a new named report and sends it
''' to the server. On Save it rejects an empty or already-used name. It then reads the owner's
''' selected tab, checked radio button, check boxes, checked grid rows and start and end times, and
''' joins them into one pipe-separated string. That string goes into a new gdtReports row, which is
''' serialized, compressed and framed into glistMessageForServer for frmKomunikacija to send.
''' </summary>
Public Class frmSaveReport
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' An empty name only returns focus to the box; nothing is sent and the form stays open.
        If txtName.Text.Length = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If
        ' Apostrophes are doubled so the filter expression stays valid, e.g. ab'c is looked up as
        ' Name = 'ab''c'.
        If gdtReports.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
            Dim frmObv As New frmNotification(NotificationType.error, My.Resources.Resources.ReportExist, NotificationDialogType.OK, False, Nothing)
            frmObv.Show()
            txtName.Clear()
            Me.ActiveControl = txtName
            Exit Sub
        End If
        ' This form must be shown with a frmReportAccess as Owner, because every value below is
        ' read from that form's controls.
        Dim myOwner As frmReportAccess = Owner
        Dim strPodatoci As String = ""
        Dim strUsers As String
        Dim strDepartments As String
        Dim Users As New List(Of String)
        Dim Departments As New List(Of String)
        ' Only the selected tab's list is collected; the other field holds the placeholder 0.
        If myOwner.tabBasic.SelectedTab.Name = "Users" Then
            Users = fnGetUsersDepartments(myOwner.checkAllUsers, myOwner.dgvUsers, myOwner.cboxUser.Text)
            strUsers = Join(Users.ToArray, ",")
        Else
            strUsers = "0"
        End If
        Dim Readers As New List(Of String)
        If myOwner.dgvReaders.Visible = True Then
            ' Only rows whose first cell is checked add their Tag; a hidden grid leaves an empty
            ' field between two pipes.
            For Each row As DataGridViewRow In myOwner.dgvReaders.Rows
                If row.Cells(0).Value Then
                    Readers.Add(row.Tag.ToString)
                End If
            Next
        End If
        Dim gates As New List(Of String)
        If myOwner.dgvDoors.Visible = True Then
            For Each row As DataGridViewRow In myOwner.dgvDoors.Rows
                If row.Cells(0).Value Then
                    gates.Add(row.Tag.ToString)
                End If
            Next
        End If
        Dim areas As New List(Of String)
        If myOwner.dgvAreas.Visible = True Then
            For Each row As DataGridViewRow In myOwner.dgvAreas.Rows
                If row.Cells(0).Value Then
                    areas.Add(row.Tag.ToString)
                End If
            Next
        End If

        Dim sites As New List(Of String)
        If myOwner.dgvSites.Visible = True Then
            For Each row As DataGridViewRow In myOwner.dgvSites.Rows
                If row.Cells(0).Value Then
                    sites.Add(row.Tag.ToString)
                End If
            Next
        End If

        If myOwner.tabBasic.SelectedTab.Name = "Department" Then
            Departments = fnGetUsersDepartments(myOwner.chkAllDepartment, myOwner.dgvDepartments, myOwner.cboxDepartment.Text)
            strDepartments = Join(Departments.ToArray, ",")
        Else
            strDepartments = "0"
        End If

        ' Only the first checked radio button is used; if none is checked, an empty string is
        ' saved.
        For Each rb As RadioButton In myOwner.gbFilter.Controls.OfType(Of RadioButton)()
            If rb.Checked Then
                ' Twelve fields in fixed order; with users 5,7 and no readers, gates, areas or
                ' sites the string ends 5,7|0|||||08:00|17:00.
                strPodatoci = myOwner.tabBasic.SelectedTab.Name & "|" & rb.Tag.ToString & "|" & myOwner.checkRepeatDaily.Checked.ToString & "|" & myOwner.CheckUnknown.Checked.ToString & "|" &
                        strUsers & "|" & strDepartments & "|" & Join(Readers.ToArray, ",") & "|" & Join(gates.ToArray, ",") & "|" & Join(areas.ToArray, ",") & "|" & Join(sites.ToArray, ",") & "|" &
                        Format(myOwner.dtpStart.Value, "HH:mm") & "|" & Format(myOwner.dtpEnd.Value, "HH:mm")
                Exit For
            End If
        Next
        Dim nNewRow As DataRow

        ' NewRow only takes the table's columns; the row is not added to gdtReports here.
        nNewRow = gdtReports.NewRow

        nNewRow("Name") = txtName.Text
        nNewRow("Podatoci") = strPodatoci
        nNewRow("Tip") = 1
        nNewRow("RedBr") = 0

        glistMessageForServer.Clear()
        ' Two fixed leading bytes, then the payload length low byte first, then the payload; 300
        ' bytes gives length bytes 44 and 1.
        glistMessageForServer.Add(160)
        glistMessageForServer.Add(1)
        Dim compressed() As Byte = fnSerializeAndCompressDATAROW(nNewRow)
        If Not IsNothing(compressed) Then
            glistMessageForServer.Add(compressed.Count And &HFF)
            glistMessageForServer.Add((compressed.Count >> 8) And &HFF)
            glistMessageForServer.AddRange(compressed)
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim frmOBV As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmOBV.Show()
            End If
        End If

        ' The form closes even when serialization returns Nothing or sending fails.
        myOwner = Nothing
        Me.Close()

    End Sub

    Private Sub frmSaveReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        txtName.Clear()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
        ' A space is refused even when fnCheckNameBoxKeypress allows the key.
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
        subResourcesInitialization(components, 7, Me.Name)
    End Sub

End Class
