' Backs up the application's data from a dialog: to a timestamped zip of Access files, or through
' a SQL Server BACKUP DATABASE command to a .bak file. The global gstrDBType picks the path, both
' in the constructor, which hides the file checkboxes for SQL, and in btnBackup_Click. In SQL mode
' the server connection string is assembled from parameter rows in the local Access Sistem table.
' Each run ends by opening Explorer with the new file selected. Any exception is passed to
' subAddEventToTable rather than shown to the user.
Imports System.Data.OleDb
Imports System.IO
Imports Ionic.Zip

Public Class frmBackupDatabase
#Region "New"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Resources.CreateDatabaseBackup
        lblSaveFolder.Text = My.Resources.SaveTo
        btnBackup.Text = My.Resources.CreateDatabaseBackup
        ' Only the exact value "SQL" hides the checkboxes, while btnBackup_Click sends every value
        ' other than "Access" down the SQL Server path.
        If gstrDBType = "SQL" Then
            CheckMainDatabase.Visible = False
            CheckEvents.Visible = False
        Else
            CheckMainDatabase.Text = My.Resources.BackupMainDatabase
            CheckEvents.Text = My.Resources.BackupEventsDatabases
        End If
        ' The default target is the same Database folder the Access files are read from, so an
        ' Access zip is written beside its own sources.
        txtFolder.Text = My.Application.Info.DirectoryPath & "\Database"


    End Sub

#End Region
#Region "Eventy"
    Private Sub btnSaveLocation_Click(sender As Object, e As EventArgs) Handles btnSaveLocation.Click
        Dim dialoggraf As New FolderBrowserDialog
        dialoggraf.SelectedPath = txtFolder.Text
        Dim res As DialogResult = dialoggraf.ShowDialog()
        If res = DialogResult.OK Then
            Me.txtFolder.Text = dialoggraf.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' The button is disabled and the wait cursor shown until the end, and the early-return branch
    ''' restores both itself because it leaves before the shared restore at the bottom.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        btnBackup.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Try
            If txtFolder.TextLength = 0 Then
                MsgBox(My.Resources.SelectBackupLocation)
                Me.txtFolder.Focus()
                btnBackup.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The timestamp has one-second resolution, so two backups in the same second produce
            ' the same file name.
            Dim sNow As String = Format(Now, "yyyy.MM.dd_HH_mm_ss")
            ' This folder is created on both paths and removed after the backup; the non-recursive
            ' Directory.Delete only succeeds while it stays empty.
            Directory.CreateDirectory(txtFolder.Text & "\MELNEZO Access Backup " & sNow)
            Dim sDatoteka As String
            Select Case gstrDBType
                Case "Access"
                    sDatoteka = txtFolder.Text & "\MELNEZO Access Backup " & sNow & ".zip"
                    Dim filesToZip As New List(Of String)
                    If Me.CheckMainDatabase.Checked Then
                        filesToZip.Add(My.Application.Info.DirectoryPath & "\Database\NSistem.accdb")
                    End If
                    If Me.CheckEvents.Checked Then
                        For Each File In Directory.GetFiles(My.Application.Info.DirectoryPath & "\Database", "*.accdb", SearchOption.TopDirectoryOnly)
                            ' In Like, # matches a single digit, so only names of four digits, a
                            ' space and two digits qualify, such as "1234 56.accdb"; the main
                            ' database's name does not match.
                            If Path.GetFileName(File) Like "#### ##.accdb" Then
                                filesToZip.Add(File)
                            End If
                        Next
                    End If

                    Using zip1 As ZipFile = New ZipFile
                        ' An empty directory path stores every file at the archive root, dropping
                        ' its folder path.
                        zip1.AddFiles(filesToZip, "")
                        zip1.Save(sDatoteka)
                    End Using
                Case Else
                    sDatoteka = txtFolder.Text & "\MELNEZO SQL Backup " & sNow & ".bak"

                    Dim SQLConn As OleDbConnection = New OleDbConnection With {
                        .ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & My.Application.Info.DirectoryPath & "\Database\NSistem.accdb;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    }
                    Dim SQLDataAdapter As New OleDbDataAdapter("SELECT * FROM Sistem", SQLConn)
                    Dim dtSistem As New DataTable
                    ' Fill opens the closed OleDb connection itself and closes it again
                    ' afterwards.
                    SQLDataAdapter.Fill(dtSistem)
                    Dim dbConn As SqlClient.SqlConnection
                    ' Each "_S" row's Value1 is placed directly before its paired row's Value1
                    ' with no separator added, so keywords and delimiters must be stored in the
                    ' table values. If any parameter row is missing, First throws and the outer
                    ' Catch logs the error.
                    Dim SQL_Server As New SqlClient.SqlConnection With {
                        .ConnectionString = dtSistem.Select("Parameter = 'DataSource_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'DataSource'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'SQLServerPort_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'SQLServerPort'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'AttachDbFilename_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'AttachDbFilename'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'InitialCatalog_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'InitialCatalog'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'IntegratedSecurity_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'IntegratedSecurity'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'ConnectTimeout_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'ConnectTimeout'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'UserInstance_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'UserInstance'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'Trusted_Connection_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'Trusted_Connection'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'DBUser_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'DBUser'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'DBPassword_S'").First()("Value1").ToString() & dtSistem.Select("Parameter = 'DBPassword'").First()("Value1").ToString() & ";"
                    }
                    dbConn = SQL_Server
                    SQLConn.Close()

                    ' Create SQL Command.
                    Dim sqlCommand As New SqlClient.SqlCommand With {
                        .Connection = dbConn
                    }

                    ' Set timeout to infinite. It is important when you work on huge databases.
                    sqlCommand.CommandTimeout = 0
                    ' The backup path is passed as a parameter and resolved by SQL Server on the
                    ' server machine, so the chosen folder must exist and be writable from the
                    ' server side.
                    sqlCommand.CommandText = "BACKUP DATABASE NSistem to disk=@BackupFile"
                    sqlCommand.Parameters.AddWithValue("@BackupFile", sDatoteka)

                    ' Open Sql Connextion and execute the comman.
                    Try
                        dbConn.Open()
                        sqlCommand.ExecuteNonQuery()
                    Finally
                        ' Closing and disposing in Finally releases the server connection even
                        ' when the backup command fails; the exception still reaches the outer
                        ' Catch.
                        dbConn.Close()
                        sqlCommand.Dispose()
                        dbConn.Dispose()
                    End Try

            End Select
            If Directory.Exists(txtFolder.Text & "\MELNEZO Access Backup " & sNow) Then
                Directory.Delete(txtFolder.Text & "\MELNEZO Access Backup " & sNow)
            End If
            ' The /select switch opens the containing folder with the new backup highlighted.
            Process.Start("Explorer.exe", "/select,""" & sDatoteka & """")
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
        ' Runs after both success and a logged exception, so the form is always usable again.
        btnBackup.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shared by both checkboxes: the backup button is enabled only while at least one of them is
    ''' ticked.
    ''' </summary>
    Private Sub CheckEvents_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEvents.CheckedChanged, CheckMainDatabase.CheckedChanged
        btnBackup.Enabled = CheckMainDatabase.Checked Or CheckEvents.Checked
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the help file at this dialog's own topic, and a missing or unreadable help
            ' file is logged like a backup failure.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "createdatabasebackup.html")
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
#End Region
End Class
