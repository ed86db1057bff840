' Builds the in-memory tables for departments, doors and fire inputs. Each one picks, from
' gstrDBType, either an Access (OleDb) or a SQL Server adapter, gives it select, update, delete
' and insert commands, and fills a shared global DataTable through
' fnDatabaseFill_With_UTC_DateTime. Each adapter is kept in a module-level field so later code can
' push edits back through the same commands. Doors and fire inputs get extra byte columns for live
' status that exist only in memory. The event list is read separately, straight from its own
' Access file, while each fnSetda function logs any exception and returns False instead of
' throwing.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase
    'SqlDataAdapters

    'OleDb Adapters

    'Database tables


    'Connections

    Friend Function fnSetdaDepartment() As Boolean
        ' Sets up the Department adapter for the backend gstrDBType names and loads gdtDepartments
        ' sorted by Name. If gstrDBType is neither "Access" nor "SQL", no adapter is built here
        ' and the fill below receives whatever the adapter fields already hold.
        Try
            Select Case gstrDBType
                Case "Access"
                    'OleDb Adapters
                    gaccdaDepartment = New OleDbDataAdapter("SELECT * FROM Department ORDER BY [Name]", gaccConnection)
                    'Update command
                    gaccdaDepartment.UpdateCommand = New OleDbCommand("UPDATE Department SET [Name] = ? WHERE RedBr = ?", gaccConnection)
                    ' OleDb binds ? markers by position, not by name, so the Add order must follow
                    ' the SQL text: Name first, then RedBr. Swapping the two would send the key as
                    ' the name and the name as the key.
                    gaccdaDepartment.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    With gaccdaDepartment.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        ' Reading the Original version keys the UPDATE on the RedBr the row was
                        ' loaded with, so the statement still finds the database row even if the
                        ' in-memory key was edited. Example: a row loaded with RedBr 5 has its
                        ' Name changed to "Sales"; the command sends Name "Sales" and RedBr 5.
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Delete command
                    gaccdaDepartment.DeleteCommand = New OleDbCommand("DELETE FROM Department WHERE RedBr = ?", gaccConnection)
                    With gaccdaDepartment.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        ' A deleted DataRow exposes only its Original version, so the DELETE has
                        ' to take RedBr from it.
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Insert command
                    gaccdaDepartment.InsertCommand = New OleDbCommand("INSERT INTO Department ([Name]) VALUES (?)", gaccConnection)
                    ' The Access insert sends only Name and lets the database assign RedBr. Unlike
                    ' the SQL branch, the new key is not read back, so an inserted row keeps its
                    ' in-memory RedBr until the table is reloaded.
                    gaccdaDepartment.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")

                ' SqlClient binds parameters by name, so here each Add name must match an @ name
                ' in the statement text exactly; a marker with no matching parameter fails when
                ' Update runs.
                Case "SQL"
                    'Sql Adapters
                    gsqldaDepartment = New SqlDataAdapter("SELECT * FROM Department ORDER BY Name", gsqlConnection)
                    'Update command
                    gsqldaDepartment.UpdateCommand = New SqlCommand("UPDATE Department SET Name = @Name WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaDepartment.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    With gsqldaDepartment.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Delete command
                    gsqldaDepartment.DeleteCommand = New SqlCommand("DELETE FROM Department WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaDepartment.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Insert command
                    gsqldaDepartment.InsertCommand = New SqlCommand("INSERT INTO Department (Name) VALUES (@Name); SELECT * FROM Department WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    ' The batch ends with a SELECT of the row whose RedBr equals SCOPE_IDENTITY(),
                    ' the identity just created in this scope. Under the adapter's default
                    ' updated-row-source setting, that returned row is copied into the inserted
                    ' DataRow, so its RedBr matches the database after Update.
                    gsqldaDepartment.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")

            End Select
            ' The name is taken from garrTableNames by the enumTableNames member and is set before
            ' filling, so the table carries the same name for either backend.
            gdtDepartments.TableName = garrTableNames(enumTableNames.Department)
            ' Both adapter fields are passed, and at most one of them was built in this call. A
            ' False result returns at once, before the primary key is set.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtDepartments, gaccdaDepartment, gsqldaDepartment) Then Return False
            'Set primary key
            gdtDepartments.PrimaryKey = New DataColumn() {gdtDepartments.Columns("RedBr")}
            ' Assigning to the function name sets the return value, just as Return True would. It
            ' is reached only after the fill and the key setup succeed.
            fnSetdaDepartment = True
        Catch ex As Exception
            ' The log line is the method name, the literal ", Exception: ," and the exception
            ' message, with no stack trace.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Follows the Department pattern for the Doors table, but with no ORDER BY, a 25-column update
    ''' and three status columns appended after the fill.
    ''' </summary>
    Friend Function fnSetdaDoors() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    'OleDb Adapters
                    gaccdaDoors = New OleDbDataAdapter("SELECT * FROM Doors", gaccConnection)
                    'Update command
                    gaccdaDoors.UpdateCommand = New OleDbCommand("UPDATE Doors SET [Name] = ?, [Type] = ?, LockTime = ?, FreeOut = ?, AjarFO = ?, AlarmFO = ?, AjarTime = ?, AlarmTime = ?, SensorNC = ?, ForcedFO = ?, EnableSensor = ?, Enable = ?, FATZ = ?, EnableTZ = ?, DisableByFI = ?, PBNC = ?, PBFO = ?, PBEnableByTZ = ?, PBEnable = ?, Controller = ?, Door = ?, PBEnabledByTZ = ?, DREnabledByTZ = ?, ResetAlarmOutByDS = ?, Camera = ? WHERE RedBr = ?", gaccConnection)
                    ' Each ? in the UPDATE takes the parameter in the same position, so these 25
                    ' Add calls, followed by RedBr, must stay in the SET list's order. A column
                    ' added to the SQL needs its Add call at the matching place.
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    ' UnsignedTinyInt here and TinyInt in the SQL branch both hold 0 to 255, so
                    ' Type, the FO settings, DisableByFI and Door are handled as single unsigned
                    ' bytes in either backend.
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Type", OleDbType.UnsignedTinyInt, 1, "Type")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@LockTime", OleDbType.Integer, 4, "LockTime")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@FreeOut", OleDbType.UnsignedTinyInt, 1, "FreeOut")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@AjarFO", OleDbType.UnsignedTinyInt, 1, "AjarFO")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@AlarmFO", OleDbType.UnsignedTinyInt, 1, "AlarmFO")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@AjarTime", OleDbType.Integer, 4, "AjarTime")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@AlarmTime", OleDbType.Integer, 4, "AlarmTime")
                    ' OleDbType.Boolean here pairs with SqlDbType.Bit in the SQL branch for each
                    ' on/off setting.
                    gaccdaDoors.UpdateCommand.Parameters.Add("@SensorNC", OleDbType.Boolean, 1, "SensorNC")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@ForcedFO", OleDbType.UnsignedTinyInt, 1, "ForcedFO")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@EnableSensor", OleDbType.Boolean, 1, "EnableSensor")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Enable", OleDbType.Boolean, 1, "Enable")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@FATZ", OleDbType.Integer, 4, "FATZ")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@EnableTZ", OleDbType.Integer, 4, "EnableTZ")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@DisableByFI", OleDbType.UnsignedTinyInt, 1, "DisableByFI")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@PBNC", OleDbType.Boolean, 1, "PBNC")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@PBFO", OleDbType.UnsignedTinyInt, 1, "PBFO")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@PBEnableByTZ", OleDbType.Integer, 4, "PBEnableByTZ")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@PBEnable", OleDbType.Boolean, 1, "PBEnable")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Door", OleDbType.UnsignedTinyInt, 1, "Door")
                    ' PBEnabledByTZ is a Boolean, while PBEnableByTZ above is an Integer. They are
                    ' separate columns, and both are written by every update.
                    gaccdaDoors.UpdateCommand.Parameters.Add("@PBEnabledByTZ", OleDbType.Boolean, 1, "PBEnabledByTZ")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@DREnabledByTZ", OleDbType.Boolean, 1, "DREnabledByTZ")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@ResetAlarmOutByDS", OleDbType.Boolean, 1, "ResetAlarmOutByDS")
                    gaccdaDoors.UpdateCommand.Parameters.Add("@Camera", OleDbType.Integer, 4, "Camera")
                    With gaccdaDoors.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Delete command
                    gaccdaDoors.DeleteCommand = New OleDbCommand("DELETE FROM Doors WHERE RedBr = ?", gaccConnection)
                    With gaccdaDoors.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Insert command
                    gaccdaDoors.InsertCommand = New OleDbCommand("INSERT INTO Doors ([Name], Controller, Door, EnableSensor) VALUES (?, ?, ?, ?)", gaccConnection)
                    ' Only Name, Controller, Door and EnableSensor are inserted, and every other
                    ' door column starts with what the database gives it. Other values set on a
                    ' new DataRow are not sent by the insert.
                    gaccdaDoors.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaDoors.InsertCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaDoors.InsertCommand.Parameters.Add("@Door", OleDbType.UnsignedTinyInt, 1, "Door")
                    gaccdaDoors.InsertCommand.Parameters.Add("@EnableSensor", OleDbType.Boolean, 1, "EnableSensor")

                Case "SQL"
                    'SqlClient Adapters
                    gsqldaDoors = New SqlDataAdapter("SELECT * FROM Doors", gsqlConnection)
                    'Update command
                    gsqldaDoors.UpdateCommand = New SqlCommand("UPDATE Doors SET Name = @Name, Type = @Type, LockTime = @LockTime, FreeOut = @FreeOut, AjarFO = @AjarFO, AlarmFO = @AlarmFO, AjarTime = @AjarTime, AlarmTime = @AlarmTime, SensorNC = @SensorNC, ForcedFO = @ForcedFO, EnableSensor = @EnableSensor, Enable = @Enable, FATZ = @FATZ, EnableTZ = @EnableTZ, DisableByFI = @DisableByFI, PBNC = @PBNC, PBFO = @PBFO, PBEnableByTZ = @PBEnableByTZ, PBEnable = @PBEnable, Controller = @Controller, Door = @Door, PBEnabledByTZ = @PBEnabledByTZ, DREnabledByTZ = @DREnabledByTZ, ResetAlarmOutByDS = @ResetAlarmOutByDS, Camera = @Camera WHERE RedBr = @RedBr", gsqlConnection)
                    ' The parameters mirror the Access list but are bound by name, so their Add
                    ' order does not affect which column receives which value.
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Type", SqlDbType.TinyInt, 1, "Type")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@LockTime", SqlDbType.Int, 4, "LockTime")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@FreeOut", SqlDbType.TinyInt, 1, "FreeOut")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@AjarFO", SqlDbType.TinyInt, 1, "AjarFO")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@AlarmFO", SqlDbType.TinyInt, 1, "AlarmFO")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@AjarTime", SqlDbType.Int, 4, "AjarTime")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@AlarmTime", SqlDbType.Int, 4, "AlarmTime")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@SensorNC", SqlDbType.Bit, 1, "SensorNC")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@ForcedFO", SqlDbType.TinyInt, 1, "ForcedFO")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@EnableSensor", SqlDbType.Bit, 1, "EnableSensor")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Enable", SqlDbType.Bit, 1, "Enable")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@FATZ", SqlDbType.Int, 4, "FATZ")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@EnableTZ", SqlDbType.Int, 4, "EnableTZ")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@DisableByFI", SqlDbType.TinyInt, 1, "DisableByFI")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@PBNC", SqlDbType.Bit, 1, "PBNC")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@PBFO", SqlDbType.TinyInt, 1, "PBFO")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@PBEnableByTZ", SqlDbType.Int, 4, "PBEnableByTZ")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@PBEnable", SqlDbType.Bit, 1, "PBEnable")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Door", SqlDbType.TinyInt, 1, "Door")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@PBEnabledByTZ", SqlDbType.Bit, 1, "PBEnabledByTZ")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@DREnabledByTZ", SqlDbType.Bit, 1, "DREnabledByTZ")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@ResetAlarmOutByDS", SqlDbType.Bit, 1, "ResetAlarmOutByDS")
                    gsqldaDoors.UpdateCommand.Parameters.Add("@Camera", SqlDbType.Int, 4, "Camera")
                    With gsqldaDoors.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Delete command
                    gsqldaDoors.DeleteCommand = New SqlCommand("DELETE FROM Doors WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaDoors.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Insert command
                    gsqldaDoors.InsertCommand = New SqlCommand("INSERT INTO Doors (Name, Controller, Door, EnableSensor) VALUES (@Name, @Controller, @Door, @EnableSensor); SELECT * FROM Doors WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    ' The trailing SELECT returns the new door, including RedBr and the database's
                    ' values for the columns not inserted. After Update, those values replace the
                    ' DataRow's own.
                    gsqldaDoors.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaDoors.InsertCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaDoors.InsertCommand.Parameters.Add("@Door", SqlDbType.TinyInt, 1, "Door")
                    gsqldaDoors.InsertCommand.Parameters.Add("@EnableSensor", SqlDbType.Bit, 1, "EnableSensor")
            End Select
            gdtDoors.TableName = garrTableNames(enumTableNames.Doors)
            ' On a failed fill this returns before the primary key and the status columns are
            ' added, so gdtDoors may be left without them.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtDoors, gaccdaDoors, gsqldaDoors) Then Return False
            'Set primary key
            gdtDoors.PrimaryKey = New DataColumn() {gdtDoors.Columns("RedBr")}
            'Add additional columns to datatable
            gdtDoors.Columns.Add("DoorStatus", Type.GetType("System.Byte"))
            ' DoorStatus, LockStatus and Alarm are added after the fill, so they appear in neither
            ' the SELECT nor any command. Their values live only in memory and are never written
            ' to Doors.
            gdtDoors.Columns.Add("LockStatus", Type.GetType("System.Byte"))
            gdtDoors.Columns.Add("Alarm", Type.GetType("System.Byte"))
            'Set default values to additional columns
            For Each itmDoor As DataRow In gdtDoors.Rows
                ' Only rows loaded now get Unknown, Unknown and Normal. The columns have no
                ' DefaultValue, so rows added later hold DBNull until code sets them.
                itmDoor("DoorStatus") = DoorStatus.Unknown
                itmDoor("LockStatus") = LockStatus.Unknown
                itmDoor("Alarm") = DoorAlarm.Normal
            Next
            ' Returns True only after the fill, key and status defaults have all succeeded.
            fnSetdaDoors = True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the event list from NEvents.accdb in the Database folder under the application
    ''' directory, always through the ACE OLEDB 12.0 provider, whatever gstrDBType says. There is no
    ''' Try block, so a missing file or provider throws to the caller.
    ''' </summary>
    Friend Sub subSetdaEvents()
        Dim accConnection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & My.Application.Info.DirectoryPath & "\Database\NEvents.accdb;")
        ' Fill opens the closed connection itself and closes it again when done, so no explicit
        ' Open or Close is needed.
        Dim accdaEvents As New OleDbDataAdapter("SELECT * FROM Events", accConnection)
        accdaEvents.Fill(gdtEvents)
        'Set primary key
        gdtEvents.PrimaryKey = New DataColumn() {gdtEvents.Columns("Event")}
        ' The table name is fixed to "Events1" rather than taken from garrTableNames. Because the
        ' key on Event is set after the first Fill, a repeated call merges incoming rows by Event
        ' instead of appending duplicates.
        gdtEvents.TableName = "Events1"
        ' Clearing the variable only drops this local reference; Fill has already closed the
        ' connection.
        accConnection = Nothing
    End Sub


    ''' <summary>
    ''' Sets up the FI adapter for the chosen backend and loads gdtFI. It then adds an in-memory
    ''' Status column and keys the table on RedBr, logging any exception and returning False.
    ''' </summary>
    Friend Function fnSetdaFI() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    'Acc Adapters
                    gaccdaFI = New OleDbDataAdapter("SELECT * FROM FI", gaccConnection)
                    '       Acc Update command
                    gaccdaFI.UpdateCommand = New OleDbCommand("UPDATE FI SET [Name] = ?, NC = ?, FO = ?, EnabledByTZ = ?, Enable = ?, Door = ?, Fire = ?, Controller = ?, FI = ?, EnabledByTZYN = ?, Delay = ? WHERE RedBr = ?", gaccConnection)
                    ' The statement has twelve positional ? markers: these eleven Add calls in SET
                    ' order, then RedBr for the WHERE clause. Adding a column means adding its Add
                    ' call at the same position.
                    gaccdaFI.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaFI.UpdateCommand.Parameters.Add("@NC", OleDbType.Boolean, 1, "NC")
                    gaccdaFI.UpdateCommand.Parameters.Add("@FO", OleDbType.UnsignedTinyInt, 1, "FO")
                    ' EnabledByTZ is an Integer, while EnabledByTZYN further down is a Boolean.
                    ' They are distinct columns, and both are sent on update.
                    gaccdaFI.UpdateCommand.Parameters.Add("@EnabledByTZ", OleDbType.Integer, 4, "EnabledByTZ")
                    gaccdaFI.UpdateCommand.Parameters.Add("@Enable", OleDbType.Boolean, 1, "Enable")
                    gaccdaFI.UpdateCommand.Parameters.Add("@Door", OleDbType.UnsignedTinyInt, 1, "Door")
                    gaccdaFI.UpdateCommand.Parameters.Add("@Fire", OleDbType.Boolean, 1, "Fire")
                    gaccdaFI.UpdateCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaFI.UpdateCommand.Parameters.Add("@FI", OleDbType.UnsignedTinyInt, 1, "FI")
                    gaccdaFI.UpdateCommand.Parameters.Add("@EnabledByTZYN", OleDbType.Boolean, 1, "EnabledByTZYN")
                    ' Delay is a 2-byte SmallInt in both backends, so it holds -32768 to 32767,
                    ' unlike the 4-byte integer fields.
                    gaccdaFI.UpdateCommand.Parameters.Add("@Delay", OleDbType.SmallInt, 2, "Delay")
                    With gaccdaFI.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    '       Acc Delete command
                    gaccdaFI.DeleteCommand = New OleDbCommand("DELETE FROM FI WHERE RedBr = ?", gaccConnection)
                    With gaccdaFI.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    '       Acc Insert command
                    gaccdaFI.InsertCommand = New OleDbCommand("INSERT INTO FI ([Name], Controller, FI, FO, Enable, Delay) VALUES (?, ?, ?, ?, ?, ?)", gaccConnection)
                    ' The Add order Name, Controller, FI, FO, Enable, Delay matches the insert's
                    ' column list. NC, Door, Fire, EnabledByTZ and EnabledByTZYN get the
                    ' database's values on insert.
                    gaccdaFI.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaFI.InsertCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaFI.InsertCommand.Parameters.Add("@FI", OleDbType.UnsignedTinyInt, 1, "FI")
                    gaccdaFI.InsertCommand.Parameters.Add("@FO", OleDbType.UnsignedTinyInt, 1, "FO")
                    gaccdaFI.InsertCommand.Parameters.Add("@Enable", OleDbType.Boolean, 1, "Enable")
                    gaccdaFI.InsertCommand.Parameters.Add("@Delay", OleDbType.SmallInt, 2, "Delay")


                Case "SQL"
                    'Sql Adapters
                    gsqldaFI = New SqlDataAdapter("SELECT * FROM FI", gsqlConnection)
                    'Update command
                    gsqldaFI.UpdateCommand = New SqlCommand("UPDATE FI SET Name = @Name, NC = @NC, FO = @FO, EnabledByTZ = @EnabledByTZ, Enable = @Enable, Door = @Door, Fire = @Fire, Controller = @Controller, FI = @FI, EnabledByTZYN = @EnabledByTZYN, Delay = @Delay WHERE RedBr = @RedBr", gsqlConnection)
                    ' As in the other SQL branches, parameters bind by name, and RedBr again reads
                    ' the row's original version for the WHERE clause.
                    gsqldaFI.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaFI.UpdateCommand.Parameters.Add("@NC", SqlDbType.Bit, 1, "NC")
                    gsqldaFI.UpdateCommand.Parameters.Add("@FO", SqlDbType.TinyInt, 1, "FO")
                    gsqldaFI.UpdateCommand.Parameters.Add("@EnabledByTZ", SqlDbType.Int, 4, "EnabledByTZ")
                    gsqldaFI.UpdateCommand.Parameters.Add("@Enable", SqlDbType.Bit, 1, "Enable")
                    gsqldaFI.UpdateCommand.Parameters.Add("@Door", SqlDbType.TinyInt, 1, "Door")
                    gsqldaFI.UpdateCommand.Parameters.Add("@Fire", SqlDbType.Bit, 1, "Fire")
                    gsqldaFI.UpdateCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaFI.UpdateCommand.Parameters.Add("@FI", SqlDbType.TinyInt, 1, "FI")
                    gsqldaFI.UpdateCommand.Parameters.Add("@EnabledByTZYN", SqlDbType.Bit, 1, "EnabledByTZYN")
                    gsqldaFI.UpdateCommand.Parameters.Add("@Delay", SqlDbType.SmallInt, 2, "Delay")
                    With gsqldaFI.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    'Delete command
                    gsqldaFI.DeleteCommand = New SqlCommand("DELETE FROM FI WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaFI.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' Insert command
                    gsqldaFI.InsertCommand = New SqlCommand("INSERT INTO FI (Name, Controller, FI, FO, Enable, Delay) VALUES (@Name, @Controller, @FI, @FO, @Enable, @Delay); SELECT * FROM FI WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    ' The trailing SELECT on SCOPE_IDENTITY() returns the new FI row, so its
                    ' database-assigned RedBr and default column values land in the DataRow after
                    ' Update.
                    gsqldaFI.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaFI.InsertCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaFI.InsertCommand.Parameters.Add("@FI", SqlDbType.TinyInt, 1, "FI")
                    gsqldaFI.InsertCommand.Parameters.Add("@FO", SqlDbType.TinyInt, 1, "FO")
                    gsqldaFI.InsertCommand.Parameters.Add("@Enable", SqlDbType.Bit, 1, "Enable")
                    gsqldaFI.InsertCommand.Parameters.Add("@Delay", SqlDbType.SmallInt, 2, "Delay")
            End Select
            gdtFI.TableName = garrTableNames(enumTableNames.FI)
            ' A failed fill returns False before Status or the primary key is added to gdtFI.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtFI, gaccdaFI, gsqldaFI) Then Return False
            ' Status is added after the fill and appears in no command, so it holds live state
            ' only. Loaded rows start at Unknown, and rows added later have DBNull.
            gdtFI.Columns.Add("Status", Type.GetType("System.Byte"))
            For Each itmFI As DataRow In gdtFI.Rows
                itmFI("Status") = InputState.Unknown
            Next
            'Set primary key
            gdtFI.PrimaryKey = New DataColumn() {gdtFI.Columns("RedBr")}
            ' Here the primary key is set after the Status column. Reaching this line means the
            ' fill, status setup and key all succeeded.
            Return True
        Catch ex As Exception
            ' Any exception in the setup, fill or status loop is logged with the method name and
            ' message, and the function reports False instead of throwing.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Module
