' Runs a settings window for the server: it loads the Sistem parameter table from NSistem.accdb,
' requires a login, then lets the user edit database settings, control the PROSCS Windows service
' and repair or restore databases. The shared gdtSistem table, filled through gaccdaSistem, is the
' hub: subShowSettings copies its rows into the controls, subWriteSQLSettings writes them back as
' keyword/value row pairs, and fnSQLConnectionString joins those pairs into a connection string.
' Load must fill gdtSistem and gstrDBType before anything reads them. A timer polls the service
' state, and that state enables or disables the repair and restore controls.
Imports System.ServiceProcess
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmServerSetup
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Assigned only by fnServiceExist when it finds the service; every use below comes after
    ''' fnServiceExist has returned True.
    ''' </summary>
    Private scPROSCS As ServiceController
    ''' <summary>
    ''' Thirty-second limit for WaitForStatus; when it runs out, WaitForStatus throws, and
    ''' subServiceCommand reports the error.
    ''' </summary>
    Private WaitTime As New TimeSpan(0, 0, 30)
#End Region

#Region "Software License Variables"
    Private X As Integer
    ''' <summary>
    ''' 0 means no USB key was found, as the label text below shows.
    ''' </summary>
    Private USBlicenseKey As Integer
    Private HDDSerial As String
    Private HDDKey(15) As Byte
    Private SoftwareLicense As New stLicense
    Private IsLicensedForNow As Boolean
#End Region

#Region "Encrypt Decrypt Declare"
    ''' <summary>
    ''' Sixteen bytes, the block size that AES requires for an IV.
    ''' </summary>
    Friend AES_IV() As Byte = {&H58, &H36, &HDE, &H41, 8, &H2D, &H13, 8, &H43, 23, &HC8, &H90, 78, 10, 100, &H6E}
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base form dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCyroLorDB As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabServer As System.Windows.Forms.TabPage
    Friend WithEvents tlpServer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents TabLicense As System.Windows.Forms.TabPage
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSoftware As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOptions As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationMail As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateRegistrationFile As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblUSBLicense As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblExpiryDate As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnSendLicense As System.Windows.Forms.Button
    Friend WithEvents btnImportLicense As System.Windows.Forms.Button
    Friend WithEvents flpRepairDB As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtLicenseMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

#Region "Load"
    ''' <summary>
    ''' The order matters: the Sistem rows and the DB type must be loaded before the login and the
    ''' settings display, and the timer starts last, once the service state has been shown.
    ''' </summary>
    Private Sub frmServerSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' gstrDatabasePath must end with a path separator, because the file name is appended
            ' directly; "C:\Data\" gives "C:\Data\NSistem.accdb".
            gaccConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & gstrDatabasePath & "NSistem.accdb;Jet OLEDB:Database Password=" & dbpassword
            gaccConnection.Open()
            subSetdaSistem()
            gdtSistem = New DataTable
            gaccdaSistem.Fill(gdtSistem)
            gaccConnection.Close()
            ' First() throws when there is no DBType row; the Catch below then reports it and
            ' closes the form.
            gstrDBType = gdtSistem.Select("Parameter = 'DBType'").First()("Value1").ToString()
        Catch ex As Exception
            MsgBox("Cannot open the Sistem database: " & ex.Message)
            ' Exit Sub is needed because Close inside Load does not stop the rest of this handler
            ' from running.
            Me.Close()
            Exit Sub
        End Try

        ' Cancelling the login closes the form before any settings are shown.
        If frmLogin.ShowDialog() <> DialogResult.OK Then
            Me.Close()
            Exit Sub
        End If

        subShowSettings()
        USBlicenseKey = fnHasLicensedRockey()
        lblUSBLicense.Text = If(USBlicenseKey = 0, "No USB key", "USB key " & USBlicenseKey.ToString())
        ' Mono's GDI text path draws nothing in this bordered, self-sizing label.
        lblRunningStopped.UseCompatibleTextRendering = True
        subShowServiceState()
        tmrService.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the stored database type and SQL settings (the Sistem rows) and the monthly event
    ''' files.
    ''' </summary>
    Friend Sub subShowSettings()
        ' Each group sets both buttons explicitly, so the pair agrees with the stored rows
        ' whatever state the form was in before.
        rbAccessDB.Checked = (gstrDBType = "Access")
        rbSQLDB.Checked = Not rbAccessDB.Checked
        ' Local mode is detected from the AttachDbFilename keyword row, which subWriteSQLSettings
        ' fills only for SQL Express; in server mode that row is empty.
        rbSQL_Local.Checked = (fnSistemIn(gdtSistem, "AttachDbFilename_S") <> "")
        rbSQL_Server.Checked = Not rbSQL_Local.Checked
        txtSQL_IPAddress.Text = fnSistemIn(gdtSistem, "DataSource")
        txtSQL_Port.Text = fnSistemIn(gdtSistem, "SQLServerPort")
        txtSQL_User.Text = fnSistemIn(gdtSistem, "DBUser")
        txtSQL_Password.Text = fnSistemIn(gdtSistem, "DBPassword")
        txtSQL_ConnectTimeout.Text = fnSistemIn(gdtSistem, "ConnectTimeout")
        chbUserInstance.Checked = (fnSistemIn(gdtSistem, "UserInstance") = "True")
        ' The first true case wins. When rbTrustedConnection was saved, IntegratedSecurity was
        ' written empty, and when rbNone was saved, "False" was written, so each choice reads back
        ' to the same button.
        Select Case True
            Case fnSistemIn(gdtSistem, "Trusted_Connection") = "True"
                rbTrustedConnection.Checked = True
            Case fnSistemIn(gdtSistem, "IntegratedSecurity") = "True"
                rbIntegratedSecurity.Checked = True
            Case fnSistemIn(gdtSistem, "IntegratedSecurity") = "SSPI"
                rbIntegratedSecuritySSPI.Checked = True
            Case Else
                rbNone.Checked = True
        End Select
        ' Set directly because the CheckedChanged handlers run only when a value actually changes.
        tlpSQL.Visible = rbSQLDB.Checked
        tlpSQL_Server.Visible = rbSQL_Server.Checked

        cbMonth.Items.Clear()
        If IO.Directory.Exists(gstrDatabasePath) Then
            ' Names are sorted; since all files sit in the same folder, the last match is the
            ' greatest four-digit-then-two-digit name. NSistem.accdb and other names fail the Like
            ' test (# matches one digit).
            For Each strFile As String In IO.Directory.GetFiles(gstrDatabasePath, "*.accdb").OrderBy(Function(f) f)
                If IO.Path.GetFileName(strFile) Like "#### ##.accdb" Then cbMonth.Items.Add(IO.Path.GetFileNameWithoutExtension(strFile))
            Next
        End If
        ' With no monthly files the combo stays empty, and btnMonthlyDB_Click then does nothing.
        If cbMonth.Items.Count > 0 Then cbMonth.SelectedIndex = cbMonth.Items.Count - 1
    End Sub
#End Region

#Region "Database settings"
    Private Sub rbDBType_CheckedChanged(sender As Object, e As EventArgs) Handles rbAccessDB.CheckedChanged, rbSQLDB.CheckedChanged
        tlpSQL.Visible = rbSQLDB.Checked
    End Sub

    Private Sub rbSQLLocation_CheckedChanged(sender As Object, e As EventArgs) Handles rbSQL_Local.CheckedChanged, rbSQL_Server.CheckedChanged
        tlpSQL_Server.Visible = rbSQL_Server.Checked
    End Sub

    Private Sub rbStartServerAccount_CheckedChanged(sender As Object, e As EventArgs) Handles rbStartServerUnderLocalSystemAccount.CheckedChanged, rbStartServerUnderOtherAccount.CheckedChanged
        txtStartServer_LogonAccount.Enabled = rbStartServerUnderOtherAccount.Checked
        txtStartServer_Password.Enabled = rbStartServerUnderOtherAccount.Checked
    End Sub

    ''' <summary>
    ''' Puts the form's SQL settings into the Sistem rows of dtSistem: each value with the keyword
    ''' row (_S) that precedes it when the rows are joined, both empty for a part not used.
    ''' SQL Express keeps the database in the Database folder with the "sa" account.
    ''' </summary>
    Private Sub subWriteSQLSettings(dtSistem As DataTable)
        Dim blnLocal As Boolean = rbSQL_Local.Checked
        subSetSistem(dtSistem, "DataSource", "Data Source=", If(blnLocal, ".\SQLEXPRESS", txtSQL_IPAddress.Text.Trim))
        subSetSistem(dtSistem, "SQLServerPort", ",", If(blnLocal, "", txtSQL_Port.Text.Trim))
        subSetSistem(dtSistem, "AttachDbFilename", ";AttachDbFilename=", If(blnLocal, gstrDatabasePath & "NSistem.mdf", ""))
        Dim strCatalog As String = fnSistemIn(dtSistem, "InitialCatalog")
        subSetSistem(dtSistem, "InitialCatalog", ";Initial Catalog=", If(strCatalog = "", "NSistem", strCatalog))
        ' Local mode always gives "False". rbTrustedConnection gives "", which clears this pair so
        ' that only Trusted_Connection is written.
        subSetSistem(dtSistem, "IntegratedSecurity", ";Integrated Security=", If(blnLocal, "False", If(rbIntegratedSecurity.Checked, "True", If(rbIntegratedSecuritySSPI.Checked, "SSPI", If(rbNone.Checked, "False", "")))))
        subSetSistem(dtSistem, "ConnectTimeout", ";Connect Timeout=", txtSQL_ConnectTimeout.Text.Trim)
        subSetSistem(dtSistem, "UserInstance", ";User Instance=", If(chbUserInstance.Checked, "True", ""))
        subSetSistem(dtSistem, "Trusted_Connection", ";Trusted_Connection=", If(Not blnLocal AndAlso rbTrustedConnection.Checked, "True", ""))
        subSetSistem(dtSistem, "DBUser", ";User ID=", If(blnLocal, "sa", txtSQL_User.Text.Trim))
        ' With no user name, both the password value and its keyword are cleared, so no Password
        ' part is added.
        subSetSistem(dtSistem, "DBPassword", ";Password=", If(blnLocal, "saPassword", If(txtSQL_User.Text.Trim = "", "", txtSQL_Password.Text)))
    End Sub

    ''' <summary>Sets the row strParameter to strValue and its keyword row to strKeyword (or "" when strValue is empty); missing rows are added.</summary>
    Private Sub subSetSistem(dtSistem As DataTable, strParameter As String, strKeyword As String, strValue As String)
        ' An empty value also clears the keyword, so the joined string has no stray separator; an
        ' empty port leaves no "," after the data source.
        subSetSistemRow(dtSistem, strParameter & "_S", If(strValue = "", "", strKeyword))
        subSetSistemRow(dtSistem, strParameter, strValue)
    End Sub

    Private Sub subSetSistemRow(dtSistem As DataTable, strParameter As String, strValue As String)
        Dim row As DataRow = dtSistem.Select("Parameter = '" & strParameter & "'").FirstOrDefault
        If row Is Nothing Then
            row = dtSistem.NewRow
            row("Parameter") = strParameter
            dtSistem.Rows.Add(row)
        End If
        ' Assigning only on a change keeps unchanged rows Unchanged, so gaccdaSistem.Update writes
        ' only real edits. A new row given "" keeps its DBNull Value1, which still reads back as
        ' "".
        If row("Value1").ToString() <> strValue Then row("Value1") = strValue
    End Sub

    ''' <summary>Value1 of the Sistem row named strParameter, "" when there is none.</summary>
    Private Function fnSistemIn(dtSistem As DataTable, strParameter As String) As String
        Dim row As DataRow = dtSistem.Select("Parameter = '" & strParameter & "'").FirstOrDefault
        If row Is Nothing Then Return ""
        ' A DBNull Value1 converts to "", so missing and empty parameters read the same.
        Return row("Value1").ToString()
    End Function

    ''' <summary>
    ''' The SQL Server connection string from the Sistem rows, joined in the order the client, the
    ''' web report and the server join them.
    ''' </summary>
    Friend Function fnSQLConnectionString(dtSistem As DataTable) As String
        Dim strConnection As String = ""
        ' Each keyword carries its own leading separator, so order matters. In server mode with
        ' host SRV and port 1433, the string starts "Data Source=SRV,1433;Initial
        ' Catalog=NSistem"; empty pairs add nothing.
        For Each strParameter As String In {"DataSource", "SQLServerPort", "AttachDbFilename", "InitialCatalog", "IntegratedSecurity", "ConnectTimeout", "UserInstance", "Trusted_Connection", "DBUser", "DBPassword"}
            strConnection &= fnSistemIn(dtSistem, strParameter & "_S") & fnSistemIn(dtSistem, strParameter)
        Next
        ' The result ends with ";" even when the last pair is empty.
        Return strConnection & ";"
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' The DBType row is always written. SQL rows are written only for SQL, so switching to
            ' Access leaves the stored SQL rows as they were.
            gstrDBType = If(rbSQLDB.Checked, "SQL", "Access")
            subSetSistemRow(gdtSistem, "DBType", gstrDBType)
            If rbSQLDB.Checked Then subWriteSQLSettings(gdtSistem)
            gaccdaSistem.Update(gdtSistem)
            ' Reloading after Update leaves gdtSistem holding exactly the stored rows, all
            ' Unchanged.
            gdtSistem.Clear()
            gaccdaSistem.Fill(gdtSistem)
            MsgBox("Settings saved.")
        Catch ex As Exception
            MsgBox("Settings not saved: " & ex.Message)
        End Try
    End Sub

    Private Sub btnTestConnection_Click(sender As Object, e As EventArgs) Handles btnTestConnection.Click
        ' The test runs on a copy, so the unsaved form values are tried without touching
        ' gdtSistem.
        Dim dtTest As DataTable = gdtSistem.Copy()
        subWriteSQLSettings(dtTest)
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Success means only that Open did not throw; Using then closes the connection.
            Using sqlConnection As New SqlClient.SqlConnection(fnSQLConnectionString(dtTest))
                sqlConnection.Open()
            End Using
            Me.Cursor = Cursors.Default
            MsgBox("SQL connection succeeded.")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("SQL connection failed: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Server service"
    ''' <summary>True when the PROSCS service is installed; scPROSCS is then its controller.</summary>
    Private Function fnServiceExist() As Boolean
        ' Matches on display name, then opens a new controller by service name, so its Status is
        ' read fresh and not taken from an earlier controller.
        For Each sc As ServiceController In ServiceController.GetServices()
            If sc.DisplayName = "PROSCS" Then
                scPROSCS = New ServiceController("PROSCS")
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>Shows whether the server service runs; the database tab works only while it is stopped.</summary>
    Friend Sub subShowServiceState()
        Dim blnRunning As Boolean = False
        Try
            ' Any error while querying the service is ignored and shown as Stopped.
            blnRunning = fnServiceExist() AndAlso scPROSCS.Status = ServiceControllerStatus.Running
        Catch ex As Exception
        End Try
        lblRunningStopped.Text = If(blnRunning, "Running", "Stopped")
        ' Repair is allowed only for Access while the service is stopped; restore is allowed for
        ' either type while it is stopped.
        flpRepairDB.Enabled = Not blnRunning AndAlso gstrDBType = "Access"
        btnRestoreBackup.Enabled = Not blnRunning
    End Sub

    ''' <summary>
    ''' The polling also picks up service changes made outside this window.
    ''' </summary>
    Private Sub tmrService_Tick(sender As Object, e As EventArgs) Handles tmrService.Tick
        subShowServiceState()
    End Sub

    ''' <summary>Runs a service command with the wait cursor, says what went wrong, then shows the state.</summary>
    Private Sub subServiceCommand(subCommand As Action, strCommand As String)
        Me.Cursor = Cursors.WaitCursor
        Try
            subCommand()
        Catch ex As Exception
            MsgBox(strCommand & ": " & ex.Message)
        End Try
        ' The state is refreshed and the cursor restored even when the command failed.
        subShowServiceState()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>Installs the service through nssm when missing (as StartServer does), then starts it.</summary>
    Private Sub subStartService()
        If Not fnServiceExist() Then
            ' The executable path is quoted because it contains a space. WaitForExit lets the next
            ' check see the newly installed service.
            Process.Start(My.Application.Info.DirectoryPath & "\nssm.exe", "install PROSCS """ & My.Application.Info.DirectoryPath & "\MELNEZO Server.exe""").WaitForExit()
            ' Thrown into subServiceCommand, which shows it as "Start server: ...".
            If Not fnServiceExist() Then Throw New Exception("The server service could not be installed.")
        End If
        ' Skipped when the service is running or starting, since Start on a running service
        ' throws.
        If scPROSCS.Status <> ServiceControllerStatus.Running AndAlso scPROSCS.Status <> ServiceControllerStatus.StartPending Then
            scPROSCS.Start()
            scPROSCS.WaitForStatus(ServiceControllerStatus.Running, WaitTime)
        End If
    End Sub

    Private Sub subStopService()
        ' Does nothing when the service is missing, already stopped or stopping.
        If fnServiceExist() AndAlso scPROSCS.Status <> ServiceControllerStatus.Stopped AndAlso scPROSCS.Status <> ServiceControllerStatus.StopPending Then
            scPROSCS.Stop()
            scPROSCS.WaitForStatus(ServiceControllerStatus.Stopped, WaitTime)
        End If
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        subServiceCommand(AddressOf subStartService, "Start server")
    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        subServiceCommand(AddressOf subStopService, "Stop server")
    End Sub

    ''' <summary>Stops the service, then removes it through nssm (as RemoveServer does).</summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Stops the service first; removal runs only if the service still exists, and "confirm"
        ' lets nssm remove it without prompting.
        subServiceCommand(Sub()
                              subStopService()
                              If fnServiceExist() Then Process.Start(My.Application.Info.DirectoryPath & "\nssm.exe", "remove PROSCS confirm").WaitForExit()
                          End Sub, "Remove server")
    End Sub
#End Region

#Region "Database maintenance"
    Private Sub btnNSistemDB_Click(sender As Object, e As EventArgs) Handles btnNSistemDB.Click
        subRepairDB("NSistem")
    End Sub

    Private Sub btnMonthlyDB_Click(sender As Object, e As EventArgs) Handles btnMonthlyDB.Click
        If cbMonth.Text = "" Then Exit Sub
        subRepairDB(cbMonth.Text)
    End Sub

    Private Sub subRepairDB(strDB As String)
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The database is named without its extension, as either "NSistem" or a monthly name
            ' from cbMonth.
            subCompactAndRepairDB(strDB, 1)
            Me.Cursor = Cursors.Default
            MsgBox("Database " & strDB & " compacted and repaired.")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Database " & strDB & " not repaired: " & ex.Message)
        End Try
    End Sub

    Private Sub btnRestoreBackup_Click(sender As Object, e As EventArgs) Handles btnRestoreBackup.Click
        Using dlgOpen As New OpenFileDialog
            ' The filter restricts the dialog to the backup names the client writes for the
            ' current database type.
            If gstrDBType = "Access" Then
                dlgOpen.Filter = "MELNEZO Access Backup|MELNEZO Access Backup *.zip"
            Else
                dlgOpen.Filter = "MELNEZO SQL Backup|MELNEZO SQL Backup *.bak"
            End If
            ' Cancelling the dialog restores nothing.
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Try
                subRestoreBackup(dlgOpen.FileName)
                Me.Cursor = Cursors.Default
                MsgBox("Database restored from " & IO.Path.GetFileName(dlgOpen.FileName))
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Database not restored: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Restores a backup made by the client: Access, the zip's NSistem.accdb and monthly event files
    ''' ("yyyy MM.accdb") into the Database folder, then the settings are read again; SQL, RESTORE
    ''' DATABASE from the .bak.
    ''' </summary>
    Friend Sub subRestoreBackup(strBackupFile As String)
        If gstrDBType = "Access" Then
            Using zip1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(strBackupFile)
                For Each entry As Ionic.Zip.ZipEntry In zip1
                    Dim strName As String = IO.Path.GetFileName(entry.FileName)
                    ' Only NSistem.accdb and monthly event files are taken. Renaming each entry to
                    ' its bare name drops any zip folders, so the files land directly in the
                    ' Database folder and overwrite what is there.
                    If strName = "NSistem.accdb" OrElse strName Like "#### ##.accdb" Then
                        entry.FileName = strName
                        entry.Extract(gstrDatabasePath, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                    End If
                Next
            End Using
            gdtSistem.Clear()
            gaccdaSistem.Fill(gdtSistem)
            ' The restored NSistem may hold another DB type, so the type is read again before the
            ' display is refreshed; First() throws if the restored table has no DBType row.
            gstrDBType = gdtSistem.Select("Parameter = 'DBType'").First()("Value1").ToString()
            subShowSettings()
        Else
            ' The restore runs from master: SQL Server refuses to restore a database the connection is using.
            Dim sqlBuilder As New SqlClient.SqlConnectionStringBuilder(fnSQLConnectionString(gdtSistem)) With {.InitialCatalog = "master"}
            Using sqlConnection As New SqlClient.SqlConnection(sqlBuilder.ConnectionString)
                ' WITH REPLACE overwrites the existing NSistem database. The path is passed as a
                ' parameter and is read on the SQL Server machine.
                Dim sqlCommand As New SqlClient.SqlCommand("RESTORE DATABASE NSistem FROM DISK=@BackupFile WITH REPLACE", sqlConnection)
                ' 0 removes the command timeout, so a long restore is not cut off.
                sqlCommand.CommandTimeout = 0
                sqlCommand.Parameters.AddWithValue("@BackupFile", strBackupFile)
                sqlConnection.Open()
                sqlCommand.ExecuteNonQuery()
            End Using
        End If
    End Sub
#End Region

End Class
