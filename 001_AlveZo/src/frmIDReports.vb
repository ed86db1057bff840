' Lets the user choose users or departments, plus doors, and passes the choice to the report
' routines. On load, three grids are filled from the shared tables gdtUsers, gdtDepartments and
' gdtDoors, each row's Tag holding that record's RedBr as a string. The active tab decides which
' selection goes out. The "Department" tab sends the department checkbox, grid and combobox text
' to fnGetUsersDepartments with a False flag, and any other tab sends the user controls with True.
' The resulting list is joined with commas and handed to one of the three report subs.
Option Strict On

Public Class frmIDReports

    Dim Q As String
    ''' <summary>
    ''' Shared loop counter for both combobox SelectedIndexChanged handlers.
    ''' </summary>
    Dim X As Integer
    Public Sub New()

        InitializeComponent()

        'set images datasource
        tabBasic.ImageList = ilIkoni

        'set tekst
        Me.Text = My.Resources.frmIDReports_this_Text
        ' The image keys set here must exist in ilIkoni. The tab names are compared as "Users" and
        ' "Department" elsewhere in the form.
        Users.Text = My.Resources.frmIDReports_Users_Text
        Users.ImageKey = "SingleUser"
        Department.Text = My.Resources.Departments
        Department.ImageKey = "UserGroup"
        lblDoors.Text = My.Resources.Door
        tsmiDgvClearAll.Image = ilIkoni.Images.Item("Delete")
        checkAllUsers.Text = My.Resources.AllUsers
        chkAllDepartment.Text = My.Resources.AllDepartments
        btnIDList.Text = My.Resources.frmIDReports_btnIDList_Text
        btnAuthorisations.Text = My.Resources.frmIDReports_btnAuthorisations_Text
        btnAuthorisationsPerDoor.Text = My.Resources.AuthorisationsPerDoors


    End Sub

    Private Sub frmIDReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any statement that throws is skipped and loading carries on, so a grid or combobox can
        ' end up partly filled without any message.
        On Error Resume Next

        ' This runs before the rows below are added, so it only affects rows the grids already
        ' contain.
        subClearDgvRecordsChecked(dgvUsers)
        subClearDgvRecordsChecked(dgvDepartments)

        'data bind combobox
        cboxUser.Items.Add(My.Resources.AllUsers)
        cboxUser.DataSource = gdtUsers
        cboxUser.DisplayMember = "Name"
        ' The combobox text is set after binding. That text is what fnGetUsersDepartments receives
        ' and what the SelectedIndexChanged handlers match against the grid.
        cboxUser.Text = My.Resources.AllUsers

        ' Select with an empty filter returns every row, sorted by Name. Each new row is the last
        ' one, at index Count - 1, so its Tag is set right after Add.
        For Each red As DataRow In gdtUsers.Select("", "Name")
            dgvUsers.Rows.Add(red.Item("Name").ToString)
            dgvUsers.Rows(dgvUsers.Rows.Count - 1).Tag = red.Item("RedBr").ToString
        Next

        ' CheckedChanged only fires on a change, so the combobox is synced with the checkbox's
        ' starting state here.
        cboxUser.Enabled = Not checkAllUsers.Checked

        'data bind combobox
        cboxDepartment.Items.Add(My.Resources.AllDepartments)
        cboxDepartment.DataSource = gdtDepartments
        cboxDepartment.DisplayMember = "Name"
        cboxDepartment.Text = My.Resources.AllDepartments

        For Each red As DataRow In gdtDepartments.Select("", "Name")
            dgvDepartments.Rows.Add(red.Item("Name").ToString)
            dgvDepartments.Rows(dgvDepartments.Rows.Count - 1).Tag = red.Item("RedBr").ToString
        Next


        'ID Reader
        For Each red As DataRow In gdtDoors.Select("", "Name")
            dgvDoors.Rows.Add(red.Item("Name").ToString)
            dgvDoors.Rows(dgvDoors.Rows.Count - 1).Tag = red.Item("RedBr").ToString
        Next

    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnAuthorisations.Click

        If tabBasic.SelectedTab.Name = "Department" Then
            Dim Objekti As New List(Of String)
            Objekti = fnGetUsersDepartments(chkAllDepartment, dgvDepartments, cboxDepartment.Text)
            subAuthorisationsReport(Join(Objekti.ToArray, ","), False)
        Else
            Dim Users As New List(Of String)
            Users = fnGetUsersDepartments(checkAllUsers, dgvUsers, cboxUser.Text)
            subAuthorisationsReport(Join(Users.ToArray, ","), True)
        End If

    End Sub

    Private Sub checkAllUsers_CheckedChanged(sender As Object, e As EventArgs) Handles checkAllUsers.CheckedChanged

        cboxUser.Enabled = Not checkAllUsers.Checked
        dgvUsers.Enabled = Not checkAllUsers.Checked

    End Sub

    ''' <summary>
    ''' Column names are chosen from the grid's name. "dgvUsers" uses the User columns, and any
    ''' other grid is assumed to have the Department columns. Each name cell is selected and each
    ''' check is cleared, then the selection is moved to the first cell.
    ''' </summary>
    Private Sub subClearDgvRecordsChecked(ByRef dgvDatagrid As DataGridView)
        'Ovaa funkcija gi ispraznuva site selekcii vo Check kolonata.
        'ByRef dgvDatagrid As DataGridView - Gridview cij sto sodrzaj se brise

        Dim DgvChecked, DgvNaziv As String

        If dgvDatagrid.Rows.Count > 0 Then

            Select Case dgvDatagrid.Name
                Case "dgvUsers"
                    DgvChecked = "UserChecked"
                    DgvNaziv = "UserName"

                Case Else
                    DgvChecked = "DepartmentChecked"
                    DgvNaziv = "DepartmentName"
            End Select

            For Each Red As DataGridViewRow In dgvDatagrid.Rows
                Red.Cells(DgvNaziv).Selected = True
                Red.Cells(DgvChecked).Value = False
            Next

            dgvDatagrid.Rows(0).Cells(0).Selected = True
        End If
    End Sub

    Private Sub chkAllDepartment_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllDepartment.CheckedChanged
        cboxDepartment.Enabled = Not chkAllDepartment.Checked
        dgvDepartments.Enabled = Not chkAllDepartment.Checked
    End Sub

    Private Sub tsmiDgvClearAll_Click(sender As Object, e As EventArgs) Handles tsmiDgvClearAll.Click
        ' The "Users" tab clears the users grid, and every other tab clears the departments grid.
        Select Case tabBasic.SelectedTab.Name
            Case "Users"
                subClearDgvRecordsChecked(dgvUsers)
            Case Else
                subClearDgvRecordsChecked(dgvDepartments)
        End Select
    End Sub

    Private Sub cboxUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxUser.SelectedIndexChanged
        'Ovozmozuva da se selektiraat korisnicite od gridviewto sto se selektirani vo comboboxot
        If dgvUsers.Rows.Count > 0 Then
            ' The first row whose first-column text equals the combobox text becomes current. If
            ' no row matches, for example when the text is the "all users" caption, the current
            ' cell stays where it was.
            For X = 0 To dgvUsers.Rows.Count - 1
                If dgvUsers.Item(0, X).Value.ToString = cboxUser.Text Then
                    dgvUsers.CurrentCell = dgvUsers.Item(0, X)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub cboxDepartment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxDepartment.SelectedIndexChanged
        'Ovozmozuva da se selektiraat objektie od gridviewto sto se selektirani vo comboboxot
        If dgvDepartments.Rows.Count > 0 Then
            ' Same first-match lookup as for users, applied to the departments grid.
            For X = 0 To dgvDepartments.Rows.Count - 1
                If dgvDepartments.Item(0, X).Value.ToString = cboxDepartment.Text Then
                    dgvDepartments.CurrentCell = dgvDepartments.Item(0, X)
                    Exit For
                End If
            Next
        End If
    End Sub


    Private Sub btnIDList_Click(sender As Object, e As EventArgs) Handles btnIDList.Click
        If tabBasic.SelectedTab.Name = "Department" Then
            Dim Objekti As New List(Of String)
            Objekti = fnGetUsersDepartments(chkAllDepartment, dgvDepartments, cboxDepartment.Text)
            subIDReport(Join(Objekti.ToArray, ","), False)
        Else
            Dim Users As New List(Of String)
            Users = fnGetUsersDepartments(checkAllUsers, dgvUsers, cboxUser.Text)
            subIDReport(Join(Users.ToArray, ","), True)
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens a single topic inside the help file. If that fails, the error text is shown in
            ' a notification rather than thrown.
            System.Windows.Forms.Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "userlistreport.html")
        Catch ex As Exception
            Dim f As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            f.Show()
        End Try
    End Sub


    Private Sub CheckDoorCheck_Click(sender As Object, e As EventArgs) Handles CheckDoorCheck.Click
        For Each row As DataGridViewRow In dgvDoors.Rows
            ' Checks every door row. The menu item is then shown as checked.
            row.Cells("colCheckDoor").Value = True
        Next
        CheckDoorCheck.Checked = True
    End Sub

    Private Sub CheckDoorUncheck_Click(sender As Object, e As EventArgs) Handles CheckDoorUncheck.Click
        For Each row As DataGridViewRow In dgvDoors.Rows
            ' Clears every door check, and the menu item's own check mark is cleared too.
            row.Cells("colCheckDoor").Value = False
        Next
        CheckDoorUncheck.Checked = False
    End Sub


    Private Sub btnAuthorisationsPerDoor_Click(sender As Object, e As EventArgs) Handles btnAuthorisationsPerDoor.Click
        Dim DoorsIDs As New List(Of Integer)
        For Each row As DataGridViewRow In dgvDoors.Rows
            ' Only rows whose check cell is True are collected. The Tag string is converted to an
            ' integer, so a tag of "12" becomes 12. If no door is checked, the report gets an
            ' empty list.
            If CBool(row.Cells("colCheckDoor").Value) Then
                DoorsIDs.Add(CInt(row.Tag))
            End If
        Next

        If tabBasic.SelectedTab.Name = "Department" Then
            Dim Objekti As New List(Of String)
            Objekti = fnGetUsersDepartments(chkAllDepartment, dgvDepartments, cboxDepartment.Text)
            ' String.Join produces the same comma-separated text as the Join used by the other two
            ' buttons.
            subAuthorisationsReportPerDoor(String.Join(",", Objekti), False, DoorsIDs)
        Else
            Dim Users As New List(Of String)
            Users = fnGetUsersDepartments(checkAllUsers, dgvUsers, cboxUser.Text)
            subAuthorisationsReportPerDoor(String.Join(",", Users.ToArray), True, DoorsIDs)
        End If
    End Sub

End Class
