' Keeps the program's shared database state and builds it for either an Access file or a SQL
' Server database, picked by gstrDBType. subSetirajConnectionString sets the connection strings,
' and it has to run before any fnSetda... function fills a table. Each fnSetda... function builds
' a data adapter with hand-written update, delete and insert commands for one table. It then loads
' the matching global DataTable through fnDatabaseFill_With_UTC_DateTime and sets RedBr as the
' primary key. Those tables are later written back through the same adapter. With Option Strict
' Off, the mixed-type string joins and implicit conversions below compile without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Module modDatabase

    ''' <summary>
    ''' SQL Server adapters, one per table. They stay Nothing until the matching fnSetda... function
    ''' builds them.
    ''' </summary>
    Friend gsqldaAccessLevels As SqlDataAdapter
    Friend gsqldaAreas As SqlDataAdapter
    Friend gsqldaControllers As SqlDataAdapter
    Friend gsqldaControllerTypes As SqlDataAdapter
    Friend gsqldaDepartment As SqlDataAdapter
    Friend gsqldaDoors As SqlDataAdapter
    Friend gsqldaEvents As SqlDataAdapter
    Friend gsqldaFI As SqlDataAdapter
    Friend gsqldaFO As SqlDataAdapter
    Friend gsqldaHolidays As SqlDataAdapter
    Friend gsqldaHolidaysTA As SqlDataAdapter
    Friend gsqldaNastani As SqlDataAdapter
    Friend gsqldaNastaniWrite As SqlDataAdapter
    Friend gsqldaOdsastva As SqlDataAdapter
    Friend gsqldaOperators As SqlDataAdapter
    Friend gsqldaPortals As SqlDataAdapter
    Friend gsqldaPrinters As SqlDataAdapter
    Friend gsqldaReaders As SqlDataAdapter
    Friend gsqldaReaderTypes As SqlDataAdapter
    Friend gsqldaShifts As SqlDataAdapter
    Friend gsqldaSistem As SqlDataAdapter
    Friend gsqldaSites As SqlDataAdapter
    Friend gsqldaTAEvents As SqlDataAdapter
    Friend gsqldaTAShort As SqlDataAdapter
    Friend gsqldaTZ As SqlDataAdapter
    Friend gsqldaUsers As SqlDataAdapter
    Friend gsqldaWiegand As SqlDataAdapter
    Friend gsqldaWorkgroups As SqlDataAdapter
    Friend gsqldaTasks As SqlDataAdapter
    Friend gsqldaReports As SqlDataAdapter
    Friend gsqldaNastaniManual As SqlDataAdapter
    Friend gsqldaMaster As SqlDataAdapter
    Friend gsqldaUsersShadow As SqlDataAdapter
    Friend gsqldaMaps As SqlDataAdapter
    Friend gsqldaMapDetails As SqlDataAdapter
    Friend gsqldaGAPB As SqlDataAdapter
    Friend gsqldaScenarios As SqlDataAdapter
    Friend gsqldaVideoSystems As SqlDataAdapter
    Friend gsqldaCameras As SqlDataAdapter

    ''' <summary>
    ''' Access (OleDb) adapters that mirror the SQL set. Only the set that matches gstrDBType gets
    ''' built.
    ''' </summary>
    Friend gaccdaAccessLevels As OleDbDataAdapter
    Friend gaccdaAreas As OleDbDataAdapter
    Friend gaccdaControllers As OleDbDataAdapter
    Friend gaccdaControllerTypes As OleDbDataAdapter
    Friend gaccdaDepartment As OleDbDataAdapter
    Friend gaccdaDoors As OleDbDataAdapter
    Friend gaccdaFI As OleDbDataAdapter
    Friend gaccdaFO As OleDbDataAdapter
    Friend gaccdaHolidays As OleDbDataAdapter
    Friend gaccdaHolidaysTA As OleDbDataAdapter
    Friend gaccdaNastani As OleDbDataAdapter
    Friend gaccdaNastaniWrite As OleDbDataAdapter
    Friend gaccdaNastaniPrethodenMesec As OleDbDataAdapter
    Friend gaccdaOdsastva As OleDbDataAdapter
    Friend gaccdaOperators As OleDbDataAdapter
    Friend gaccdaPortals As OleDbDataAdapter
    Friend gaccdaPrinters As OleDbDataAdapter
    Friend gaccdaReaders As OleDbDataAdapter
    Friend gaccdaReaderTypes As OleDbDataAdapter
    Friend gaccdaShifts As OleDbDataAdapter
    Friend gaccdaSites As OleDbDataAdapter
    Friend gaccdaTAShort As OleDbDataAdapter
    Friend gaccdaTZ As OleDbDataAdapter
    Friend gaccdaUsers As OleDbDataAdapter
    Friend gaccdaWiegand As OleDbDataAdapter
    Friend gaccdaWorkgroups As OleDbDataAdapter
    Friend gaccdaTasks As OleDbDataAdapter
    Friend gaccdaReports As OleDbDataAdapter
    Friend gaccdaNastaniManual As OleDbDataAdapter
    Friend gaccdaMaster As OleDbDataAdapter
    Friend gaccdaUsersShadow As OleDbDataAdapter
    Friend gaccdaMaps As OleDbDataAdapter
    Friend gaccdaMapDetails As OleDbDataAdapter
    Friend gaccdaGAPB As OleDbDataAdapter
    Friend gaccdaScenarios As OleDbDataAdapter
    Friend gaccdaVideoSystems As OleDbDataAdapter
    Friend gaccdaCameras As OleDbDataAdapter
    Friend gaccdaSystemEventsWrite As OleDbDataAdapter

    ''' <summary>
    ''' Declared apart from the other SQL adapters but paired with gaccdaSystemEventsWrite, in the
    ''' same way as the other matching Access and SQL adapters.
    ''' </summary>
    Friend gsqldaSystemEventsWrite As SqlDataAdapter



    ''' <summary>
    ''' Global in-memory copies of the tables. Each one is created once and then refilled by its
    ''' fnSetda... function, so any form bound to it sees the reloaded rows.
    ''' </summary>
    Friend gdtUsers As New DataTable
    Friend gdtDepartments As New DataTable
    Friend gdtWorkgroups As New DataTable
    Friend gdtShifts As New DataTable
    Friend gdtAreas As New DataTable
    Friend gdtSites As New DataTable
    Friend gdtReaders As New DataTable
    Friend gdtWiegand As New DataTable
    Friend gdtAL As New DataTable
    Friend gdtHolidaysTA As New DataTable
    Friend gdtFO As New DataTable
    Friend gdtFI As New DataTable
    Friend gdtDoors As New DataTable
    Friend gdtOperators As New DataTable
    Friend gdtControlers As New DataTable
    Friend gdtTZ As New DataTable
    Friend gdtHolidays As New DataTable
    Friend gdtRType As New DataTable
    Friend gdtPrinters As New DataTable
    Friend gdtTasks As New DataTable
    Friend gdtReports As New DataTable
    Friend gdtTAEvents As New DataTable
    Friend gdtEvents As New DataTable
    Friend gdtUsersShadow As New DataTable
    Friend gdtMaps As New DataTable
    Friend gdtMapDetails As New DataTable
    Friend gdtDesktopRType As New DataTable
    Friend gdtGAPB As New DataTable
    Friend gdtScenarios As New DataTable
    Friend gdtVideoSystems As New DataTable
    Friend gdtCameras As New DataTable

    ''' <summary>
    ''' The read and write SQL connections are separate objects that get the same connection string
    ''' in subSetirajConnectionString.
    ''' </summary>
    Friend gsqlConnection As New SqlConnection
    Friend gsqlConnectionWrite As New SqlConnection
    ''' <summary>
    ''' Despite its prefix, this field is an OleDbConnection, like the Access connections below it.
    ''' </summary>
    Friend gsqlConnectionNastani As New OleDbConnection
    Friend gaccConnectionNastani As New OleDbConnection
    Friend gaccConnectionNastaniWrite As New OleDbConnection
    Friend gaccConnectionNastaniPrethodenMesec As New OleDbConnection
    Friend gaccConnectionNastaniManual As New OleDbConnection
    Friend gaccConnectionSystemEventsWrite As New OleDbConnection

    ''' <summary>
    ''' Builds the connection string for the chosen database type. Call it before the first fill,
    ''' because every adapter built later takes the connection object as it stands.
    ''' </summary>
    Friend Sub subSetirajConnectionString()

        ' Only the exact value "Access" selects the Access provider. Any other value, including
        ' "SQL", falls to the SQL Server branch.
        Select Case gstrDBType
            Case "Access"
                ' The database file name is appended directly to gstrDatabasePath, so that path
                ' must already end with a directory separator.
                gaccConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & gstrDatabasePath & "NSistem.accdb;Jet OLEDB:Database Password=<database-password>"
            Case Else

                ' Each setting is written as its key text (the ..._STRING member) followed by its
                ' value. The string is closed with ";", so any part whose key and value are both
                ' empty adds nothing.
                gsqlConnection.ConnectionString = 
                    gstSQLDatabase.DataSource_STRING & gstSQLDatabase.DataSource & _
                    gstSQLDatabase.Port_STRING & gstSQLDatabase.Port & _
                    gstSQLDatabase.AttachDbFilename_STRING & gstSQLDatabase.AttachDbFilename & _
                    gstSQLDatabase.InitialCatalog_STRING & gstSQLDatabase.InitialCatalog & _
                    gstSQLDatabase.IntegratedSecurity_STRING & gstSQLDatabase.IntegratedSecurity & _
                    gstSQLDatabase.ConnectTimeout_STRING & gstSQLDatabase.ConnectTimeout & _
                    gstSQLDatabase.UserInstance_STRING & gstSQLDatabase.UserInstance & _
                    gstSQLDatabase.Trusted_Connection_STRING & gstSQLDatabase.Trusted_Connection & _
                    gstSQLDatabase.DBUser_STRING & gstSQLDatabase.DBUser & _
                    gstSQLDatabase.DBPassword_STRING & gstSQLDatabase.DBPassword & ";"

                ' Same string as the read connection. Keeping a separate connection object lets
                ' writes run apart from reads that use gsqlConnection.
                gsqlConnectionWrite.ConnectionString = gstSQLDatabase.DataSource_STRING & gstSQLDatabase.DataSource &
                    gstSQLDatabase.Port_STRING & gstSQLDatabase.Port &
                    gstSQLDatabase.AttachDbFilename_STRING & gstSQLDatabase.AttachDbFilename &
                    gstSQLDatabase.InitialCatalog_STRING & gstSQLDatabase.InitialCatalog &
                    gstSQLDatabase.IntegratedSecurity_STRING & gstSQLDatabase.IntegratedSecurity &
                    gstSQLDatabase.ConnectTimeout_STRING & gstSQLDatabase.ConnectTimeout &
                    gstSQLDatabase.UserInstance_STRING & gstSQLDatabase.UserInstance &
                    gstSQLDatabase.Trusted_Connection_STRING & gstSQLDatabase.Trusted_Connection &
                    gstSQLDatabase.DBUser_STRING & gstSQLDatabase.DBUser &
                    gstSQLDatabase.DBPassword_STRING & gstSQLDatabase.DBPassword & ";"

        End Select

    End Sub


    ''' <summary>
    ''' Builds the AccessLevels adapter for the current database type and loads gdtAL. Returns False
    ''' if the fill fails or any exception occurs; the exception is logged and not rethrown.
    ''' </summary>
    Friend Function fnSetdaAccessLevels() As Boolean

        Dim prm1 As OleDbParameter
        Dim prm2 As SqlParameter

        Try
            ' Unlike subSetirajConnectionString, this Select only builds an adapter for "Access"
            ' or "SQL".
            Select Case gstrDBType
                Case "Access"
                    ' SELECT * brings in every column, so gdtAL's columns follow the database
                    ' table's shape, including RedBr, which the primary key below needs.
                    gaccdaAccessLevels = New OleDbDataAdapter("SELECT * FROM AccessLevels", gaccConnection)

                    ' OleDb binds parameters by position, not by name. The order of the Add calls
                    ' must match the order of the ? marks: Name, Tabela, Floors, then RedBr.
                    gaccdaAccessLevels.UpdateCommand = New OleDbCommand("UPDATE AccessLevels SET [Name] = ?, " _
                                                                        + "Tabela = ?, Floors = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaAccessLevels.UpdateCommand.Parameters.Add("@Name", _
                                                          OleDbType.VarWChar, 50, "Name")
                    gaccdaAccessLevels.UpdateCommand.Parameters.Add("@Tabela", _
                                                          OleDbType.VarWChar, -1, "Tabela")
                    gaccdaAccessLevels.UpdateCommand.Parameters.Add("@Floors", _
                                                          OleDbType.VarWChar, -1, "Floors")
                    ' RedBr is added without a size or source column in the Add call, so the
                    ' source column and version are set on the returned parameter.
                    prm1 = gaccdaAccessLevels.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prm1.SourceColumn = "RedBr"
                    ' The Original version makes the WHERE match the key as it was loaded, even if
                    ' RedBr was edited in the DataTable. For example, a row loaded with RedBr 7
                    ' and changed to 9 still updates database row 7.
                    prm1.SourceVersion = DataRowVersion.Original

                    ' Delete also uses the original RedBr, because a deleted DataRow only exposes
                    ' its Original values.
                    gaccdaAccessLevels.DeleteCommand = New OleDbCommand("DELETE FROM AccessLevels WHERE RedBr = ?", gaccConnection)
                    prm1 = gaccdaAccessLevels.DeleteCommand.Parameters.Add("@RedBr", _
                                                        OleDbType.Integer)
                    prm1.SourceColumn = "RedBr"
                    prm1.SourceVersion = DataRowVersion.Original

                    ' RedBr is not inserted; its value comes from the database. This Access
                    ' command returns no row, so the new row's RedBr in gdtAL is not refreshed
                    ' from the database by it.
                    gaccdaAccessLevels.InsertCommand = New OleDbCommand("INSERT INTO AccessLevels ([Name], Tabela, Floors)" _
                        + " VALUES (?, ?, ?)", gaccConnection)

                    gaccdaAccessLevels.InsertCommand.Parameters.Add("@Name", _
                                                          OleDbType.VarWChar, 50, "Name")
                    gaccdaAccessLevels.InsertCommand.Parameters.Add("@Tabela", _
                                                          OleDbType.VarWChar, -1, "Tabela")
                    gaccdaAccessLevels.InsertCommand.Parameters.Add("@Floors", _
                                                          OleDbType.VarWChar, -1, "Floors")

                Case "SQL"
                    ' The SQL commands use named @ parameters, so the Add order below is not tied
                    ' to the order in the SQL text.
                    gsqldaAccessLevels = New SqlDataAdapter("SELECT * FROM AccessLevels", gsqlConnection)

                    gsqldaAccessLevels.UpdateCommand = New SqlCommand("UPDATE AccessLevels SET Name = @Name, " _
                                                                      + "Tabela = @Tabela, Floors = @Floors WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaAccessLevels.UpdateCommand.Parameters.Add("@Name", _
                                                          SqlDbType.NVarChar, 50, "Name")
                    ' In SqlClient, a size of -1 for NVarChar means nvarchar(max), so Tabela and
                    ' Floors have no length limit here, while Name is limited to 50.
                    gsqldaAccessLevels.UpdateCommand.Parameters.Add("@Tabela", _
                                                          SqlDbType.NVarChar, -1, "Tabela")
                    gsqldaAccessLevels.UpdateCommand.Parameters.Add("@Floors", _
                                                          SqlDbType.NVarChar, -1, "Floors")
                    prm2 = gsqldaAccessLevels.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prm2.SourceColumn = "RedBr"
                    prm2.SourceVersion = DataRowVersion.Original

                    gsqldaAccessLevels.DeleteCommand = New SqlCommand("DELETE FROM AccessLevels WHERE RedBr = @RedBr", gsqlConnection)
                    prm2 = gsqldaAccessLevels.DeleteCommand.Parameters.Add("@RedBr", _
                                                        SqlDbType.Int)
                    prm2.SourceColumn = "RedBr"
                    prm2.SourceVersion = DataRowVersion.Original

                    ' The trailing SELECT gives back the inserted row, found by SCOPE_IDENTITY().
                    ' The adapter copies that row into the DataRow, so the row gets its
                    ' server-assigned RedBr straight after Update.
                    gsqldaAccessLevels.InsertCommand = New SqlCommand("INSERT INTO AccessLevels (Name, Tabela, Floors)" _
                        + " VALUES (@Name, @Tabela, @Floors); " _
                        + "SELECT * FROM AccessLevels WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaAccessLevels.InsertCommand.Parameters.Add("@Name", _
                                                          SqlDbType.NVarChar, 50, "Name")
                    gsqldaAccessLevels.InsertCommand.Parameters.Add("@Tabela", _
                                                          SqlDbType.NVarChar, -1, "Tabela")
                    gsqldaAccessLevels.InsertCommand.Parameters.Add("@Floors", _
                                                          SqlDbType.NVarChar, -1, "Floors")

            End Select

            ' The table name comes from the shared name array by enum index, so other code can
            ' find this table by that name.
            gdtAL.TableName = garrTableNames(enumTableNames.AL)

            ' Both adapter variables are passed in; the one matching gstrDBType was just rebuilt
            ' above. A False result is passed straight up without setting the primary key.
            If fnDatabaseFill_With_UTC_DateTime(gdtAL, gaccdaAccessLevels, gsqldaAccessLevels) = False Then
                Return False
            End If

            ' The key is set after the fill because the RedBr column only exists once the SELECT *
            ' has loaded the schema. With the key set, rows can be looked up by RedBr, and a
            ' second row with the same RedBr is rejected.
            gdtAL.PrimaryKey = New DataColumn() {gdtAL.Columns("RedBr")}

            Return True

        Catch exc As Exception
            ' Logs the running method's name, taken through reflection, with the exception
            ' message. The caller only sees False.
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + _
                               ", Exception: ," + exc.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the Areas adapter and loads gdtAreas. It follows the same steps, failure handling and
    ''' return rules as fnSetdaAccessLevels.
    ''' </summary>
    Friend Function fnSetdaAreas() As Boolean

        Dim prm1 As OleDbParameter
        Dim prm2 As SqlParameter

        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaAreas = New OleDbDataAdapter("SELECT * FROM Areas", gaccConnection)

                    ' Six positional ? marks, in this order: Site, Name, APB, APBResetEnable,
                    ' APBResetTime, RedBr. For example, renaming area 3 to "Hall" sends "Hall" as
                    ' the second value and the original 3 as the sixth.
                    gaccdaAreas.UpdateCommand = New OleDbCommand("UPDATE Areas SET Site = ?, " _
                                                                        + "[Name] = ?, APB = ?, APBResetEnable = ?, APBResetTime = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaAreas.UpdateCommand.Parameters.Add("@Site", OleDbType.Integer, 4, "Site")
                    gaccdaAreas.UpdateCommand.Parameters.Add("@Name", _
                                                          OleDbType.VarWChar, 30, "Name")
                    gaccdaAreas.UpdateCommand.Parameters.Add("@APB", OleDbType.Boolean, 1, "APB")
                    gaccdaAreas.UpdateCommand.Parameters.Add("@APBResetEnable", OleDbType.Boolean, 1, "APBResetEnable")
                    gaccdaAreas.UpdateCommand.Parameters.Add("@APBResetTime", OleDbType.Date, 8, "APBResetTime")

                    ' The Original version keeps the WHERE on the RedBr that was loaded, not on
                    ' any edited value.
                    prm1 = gaccdaAreas.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prm1.SourceColumn = "RedBr"
                    prm1.SourceVersion = DataRowVersion.Original


                    gaccdaAreas.DeleteCommand = New OleDbCommand("DELETE FROM Areas WHERE RedBr = ?", gaccConnection)
                    prm1 = gaccdaAreas.DeleteCommand.Parameters.Add("@RedBr", _
                                                        OleDbType.Integer)
                    prm1.SourceColumn = "RedBr"
                    prm1.SourceVersion = DataRowVersion.Original

                    ' Only Site and Name are inserted. APB, APBResetEnable and APBResetTime are
                    ' never written by insert; only the update command writes them.
                    gaccdaAreas.InsertCommand = New OleDbCommand("INSERT INTO Areas (Site, [Name])" _
                        + " VALUES (?, ?)", gaccConnection)

                    gaccdaAreas.InsertCommand.Parameters.Add("@Site", OleDbType.Integer, 4, "Site")
                    gaccdaAreas.InsertCommand.Parameters.Add("@Name", _
                                                          OleDbType.VarWChar, 30, "Name")

                Case "SQL"
                    gsqldaAreas = New SqlDataAdapter("SELECT * FROM Areas", gsqlConnection)

                    ' Same columns as the Access update, but with named parameters and SQL types:
                    ' Bit stands in for OleDb Boolean, and DateTime for Date.
                    gsqldaAreas.UpdateCommand = New SqlCommand("UPDATE Areas SET Site = @Site, " _
                                                                      + "Name = @Name, APB = @APB, APBResetEnable = @APBResetEnable, APBResetTime = @APBResetTime WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaAreas.UpdateCommand.Parameters.Add("@Site", SqlDbType.Int, 4, "Site")
                    gsqldaAreas.UpdateCommand.Parameters.Add("@Name", _
                                                          SqlDbType.NVarChar, 30, "Name")
                    gsqldaAreas.UpdateCommand.Parameters.Add("@APB", SqlDbType.Bit, 1, "APB")
                    gsqldaAreas.UpdateCommand.Parameters.Add("@APBResetEnable", SqlDbType.Bit, 1, "APBResetEnable")
                    gsqldaAreas.UpdateCommand.Parameters.Add("@APBResetTime", SqlDbType.DateTime, 8, "APBResetTime")

                    prm2 = gsqldaAreas.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prm2.SourceColumn = "RedBr"
                    prm2.SourceVersion = DataRowVersion.Original


                    gsqldaAreas.DeleteCommand = New SqlCommand("DELETE FROM Areas WHERE RedBr = @RedBr", gsqlConnection)
                    prm2 = gsqldaAreas.DeleteCommand.Parameters.Add("@RedBr", _
                                                        SqlDbType.Int)
                    prm2.SourceColumn = "RedBr"
                    prm2.SourceVersion = DataRowVersion.Original

                    ' As with AccessLevels, the appended SELECT on SCOPE_IDENTITY() returns the
                    ' new row, so gdtAreas gets the assigned RedBr and the database's values for
                    ' the columns that were not inserted.
                    gsqldaAreas.InsertCommand = New SqlCommand("INSERT INTO Areas (Site, Name)" _
                        + " VALUES (@Site, @Name); " _
                        + "SELECT * FROM Areas WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                    gsqldaAreas.InsertCommand.Parameters.Add("@Site", SqlDbType.Int, 4, "Site")
                    gsqldaAreas.InsertCommand.Parameters.Add("@Name", _
                                                          SqlDbType.NVarChar, 30, "Name")

            End Select

            ' Gives gdtAreas its shared name from garrTableNames before the fill, as is done for
            ' gdtAL.
            gdtAreas.TableName = garrTableNames(enumTableNames.Areas)

            ' If the fill fails, the function returns before the primary key is set.
            If fnDatabaseFill_With_UTC_DateTime(gdtAreas, gaccdaAreas, gsqldaAreas) = False Then
                Return False
            End If

            ' Rows.Find and duplicate checks on gdtAreas rely on this key, which is set only after
            ' a successful fill.
            gdtAreas.PrimaryKey = New DataColumn() {gdtAreas.Columns("RedBr")}

            Return True

        Catch exc As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + _
                               ", Exception: ," + exc.Message)
            Return False
        End Try

    End Function

End Module
