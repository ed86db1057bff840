Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports ServerSetup
Imports Xunit

''' <summary>ServerSetup in SQL mode: settings, connection test, restore of a backup.</summary>
Public Class ServerSetupSqlTests

    ''' <summary>The form's SQL settings, "custom server" at the stand-in's address and port, as Sistem rows.</summary>
    Private Shared Function fnSettings(frm As frmServerSetup, sql As StandIn) As DataTable
        ' fnCtl searches every nested container (the True argument) and takes the first match, so
        ' each name used below must exist somewhere on the form or the indexer throws.
        Dim fnCtl = Function(strName As String) frm.Controls.Find(strName, True)(0)
        ' All three option groups and the text boxes are set before subWriteSQLSettings runs,
        ' because that call turns the form's current state into rows of dt.
        CType(fnCtl("rbSQLDB"), RadioButton).Checked = True
        CType(fnCtl("rbSQL_Server"), RadioButton).Checked = True
        CType(fnCtl("rbNone"), RadioButton).Checked = True
        fnCtl("txtSQL_IPAddress").Text = "127.0.0.1"
        fnCtl("txtSQL_Port").Text = sql.Port.ToString
        fnCtl("txtSQL_User").Text = "sa"
        fnCtl("txtSQL_Password").Text = "sa"
        fnCtl("txtSQL_ConnectTimeout").Text = "15"
        ' The table starts with the Sistem columns RedBr, Parameter and Value1 and no rows, so
        ' every row it returns was written by the form.
        Dim dt As New DataTable("Sistem")
        dt.Columns.Add("RedBr", GetType(Integer))
        dt.Columns.Add("Parameter", GetType(String))
        dt.Columns.Add("Value1", GetType(String))
        CallFriend(frm, GetType(frmServerSetup), "subWriteSQLSettings", dt)
        Return dt
    End Function

    <Fact>
    Public Sub TestConnection_CustomServerSettings_OpenTheNSistemDatabase()
        Using sql As New StandIn, frm As New frmServerSetup
            ' The connection string is built only from the rows fnSettings produced, so this
            ' checks the full path from controls to Sistem rows to connection string.
            Dim strConn = CStr(CallFriend(frm, GetType(frmServerSetup), "fnSQLConnectionString", fnSettings(frm, sql)))
            Assert.Contains("Data Source=127.0.0.1," & sql.Port, strConn)
            Using con As New SqlConnection(strConn)
                con.Open()
                ' Opening proves that the string also names the NSistem catalog, which fnSettings
                ' never typed into any text box.
                Assert.Equal("NSistem", con.Database)
            End Using
            Assert.Contains("Admin", sql.Query("NSistem", "SELECT Name FROM Operators"))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreBackup_Sql_PutsBackTheDatabaseOfTheBak()
        Using sql As New StandIn, frm As New frmServerSetup
            Dim dt = fnSettings(frm, sql)
            ' The backup file lies in the data folder, so StandIn.Dispose deletes it with the
            ' rest.
            Dim strBak As String = Path.Combine(sql.DataFolder, "MELNEZO SQL Backup test.bak")
            ' the client's backup statement (001 frmBackupDatabase)
            Using con As New SqlConnection(sql.ConnectionString("NSistem")), cmd As New SqlCommand("BACKUP DATABASE NSistem to disk=@BackupFile", con)
                cmd.Parameters.AddWithValue("@BackupFile", strBak)
                con.Open()
                cmd.ExecuteNonQuery()
            End Using
            Assert.True(File.Exists(strBak))
            ' This row is added after the backup, so its absence after the restore shows that the
            ' .bak content replaced the current database.
            sql.Query("NSistem", "INSERT INTO Department (Name) VALUES (N'After the backup')")

            ' The module's globals are set before subRestoreBackup so that it finds SQL mode and
            ' the same Sistem rows the form wrote.
            Dim modVars As Type = GetType(frmServerSetup).Assembly.GetType("ServerSetup.modDBSetupVariables")
            SetField(Nothing, modVars, "gstrDBType", "SQL")
            SetField(Nothing, modVars, "gdtSistem", dt)
            CallFriend(frm, GetType(frmServerSetup), "subRestoreBackup", strBak)

            Assert.Empty(sql.Query("NSistem", "SELECT Name FROM Department"))
            Assert.Contains("Admin", sql.Query("NSistem", "SELECT Name FROM Operators"))
            ' A path that does not exist has to make the restore throw.
            Assert.ThrowsAny(Of Exception)(Sub() CallFriend(frm, GetType(frmServerSetup), "subRestoreBackup", strBak & ".missing"))
        End Using
    End Sub

End Class
