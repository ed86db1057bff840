' Initializes the user events report page on its first load and restores the thread culture on
' later postbacks. On the first load it points an Access connection at NEvents.accdb, sends users
' who are not logged in to Default.aspx, and picks the stored Access or SQL connection. It then
' fills the user, department, reader, door and area lists from the database, using the same helper
' for each. Finally it sets a default date range and the language.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Data.OleDb

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

    Private Sub UserEvents_Init(sender As Object, e As System.EventArgs) Handles Me.Init

        If Not IsPostBack Then
            ' The database folder comes from Session("strDir"), so the file is looked up as
            ' strDir\NEvents.accdb.
            NEventsConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & CStr(Session("strDir")) & "\NEvents.accdb;"
            Session("NEventsConnection") = NEventsConnection

            blnLogin = CBool(Session("blnLogin"))

            ' Response.Redirect with one argument ends the response, so a user who is not logged
            ' in never reaches the queries below.
            If blnLogin = False Then
                Response.Redirect("Default.aspx")
            End If

            ' sessionFill must run before strDBType and strLangValue are read below.
            Call sessionFill()

            Select Case strDBType
                Case "Access"
                    accConnection = Session("accConnection")
                Case Else
                    sqlConnection = Session("sqlConnection")
            End Select

            strLoginUser = Session("LoginUser").ToString
            strLoginUserValue = Session("LoginUserValue").ToString

            ' Only "#Operator#" gets every user and department to choose from. Anyone else sees
            ' only their own entry, in a disabled list, with the all-users and unknown-ID boxes
            ' and the second tab hidden.
            Select Case strLoginUser
                Case "#Operator#"

                    Dim usersDataTable As New DataTable

                    strSelection = "SELECT RedBr, Name FROM Users"
                    Call subDatabaseFill(usersDataTable, strSelection, accDataAdapter, sqlDataAdapter)

                    For Each row As DataRow In usersDataTable.Rows
                        listUsers.Items.Add(New ListItem(row("Name"), row("RedBr")))
                    Next

                    Dim departmentDataTable As New DataTable
                    strSelection = "SELECT RedBr, Name FROM Department"
                    Call subDatabaseFill(departmentDataTable, strSelection, accDataAdapter, sqlDataAdapter)

                    For Each row As DataRow In departmentDataTable.Rows
                        listDepartment.Items.Add(New ListItem(row("Name"), row("RedBr")))
                    Next

                Case Else
                    chkAllUsers.Visible = False
                    chkUnknownID.Visible = False
                    tabBasic.Tabs(1).Visible = False

                    listUsers.Items.Add(New ListItem(strLoginUser, strLoginUserValue))
                    listUsers.Enabled = False

            End Select

            Dim readersDataTable As New DataTable
            strSelection = "SELECT RedBr, Name FROM Readers"
            Call subDatabaseFill(readersDataTable, strSelection, accDataAdapter, sqlDataAdapter)

            For Each row As DataRow In readersDataTable.Rows
                ' Only readers with RedBr above 2 are offered. Readers 1 and 2 are skipped, and
                ' reader 3 is the first added.
                If CInt(row("RedBr")) > 2 Then
                    ddlReaders.Items.Add(New ListItem(row("Name"), row("RedBr")))
                End If
            Next

            Dim doorsDataTable As New DataTable
            strSelection = "SELECT RedBr, Name FROM Doors"
            Call subDatabaseFill(doorsDataTable, strSelection, accDataAdapter, sqlDataAdapter)

            For Each row As DataRow In doorsDataTable.Rows
                ddlDoors.Items.Add(New ListItem(row("Name"), row("RedBr")))
            Next

            Dim areasDataTable As New DataTable
            strSelection = "SELECT RedBr, Name FROM Areas"
            Call subDatabaseFill(areasDataTable, strSelection, accDataAdapter, sqlDataAdapter)

            For Each row As DataRow In areasDataTable.Rows
                ddlAreas.Items.Add(New ListItem(row("Name"), row("RedBr")))
            Next

            Dim myDate As Date

            ' The range starts on the 1st of the current month, so a visit on the 17th covers the
            ' 1st through the 17th.
            myDate = New Date(DateTime.Now.Year, DateTime.Now.Month, 1)
            txtCalendarFrom_CalendarExtender.SelectedDate = myDate

            ' Rebuilding from year, month and day drops the time of day, so the end date is today
            ' at midnight.
            myDate = New Date(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
            txtCalendarTo_CalendarExtender.SelectedDate = myDate

            ' Both strings are formatted with the thread culture in force here, which is before
            ' subChangeLang runs.
            txtCalendarFrom.Text = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString
            txtCalendarTo.Text = txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString

            ddlLanguage.SelectedValue = strLangValue
            Call subChangeLang()

        Else
            ' On postbacks the lists are not refilled. CreateSpecificCulture is needed for
            ' CurrentCulture, which cannot take a neutral culture, while the UI culture accepts
            ' the plain name.
            strLanguage = Session("strLanguage").ToString
            Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strLanguage)
            Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
        End If

    End Sub

End Class
