' Builds the ADO.NET data adapters for the Shifts table for the backend that gstrDBType names:
' Access through OleDb or SQL Server through SqlClient. It then fills the shared gdtShifts table
' and makes RedBr its primary key. Each command maps its parameters to DataTable columns through
' SourceColumn, so edits made to gdtShifts can later be written back by calling Update on the same
' adapter. fnSetdaShifts needs gaccConnection or gsqlConnection to be assigned beforehand, because
' every command is bound to those global connections when it is built. subSetdaTAEvents separately
' loads the TAEvents table from an Access file kept beside the application into gdtTAEvents.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase

    'Database Connection

    'Data adapters

    'Datatables

    Friend Function fnSetdaShifts() As Boolean
        '===============================================================================
        'PROCEDURE:        fnSetdaShifts
        'COMMENT:          Sets the update, delete and insert sql commands for data adapter
        '                  for SQL Server and MS Access database

        Try

            ' Only "Access" and "SQL" are matched, and the comparison is case-sensitive. Any other
            ' value builds no adapter and goes straight on to the fill call with whatever the
            ' adapter globals already hold.
            Select Case gstrDBType
                Case Is = "Access"
                    ' SELECT * brings back every column, including RedBr, which the primary key
                    ' step after the fill relies on.
                    gaccdaShifts = New OleDbDataAdapter("SELECT * FROM Shifts", gaccConnection)
                    ' OleDb ignores parameter names and binds each ? by position, so the Add calls
                    ' below must stay in exactly the order of the SET list, with RedBr added last
                    ' for the WHERE clause.
                    gaccdaShifts.UpdateCommand = New OleDbCommand("UPDATE Shifts SET Workgroup = ?, [Name] = ?, WD = ?, OvertimeAfter = ?, AcceptFrom = ?, Start = ?, AllowedLate = ?, RefusedAfter = ?, BreakStart = ?, " &
                                                                     " BreakStop = ?, BreakTime = ?, EarlyLeave = ?, Stop = ?, Slide = ?, OvertimeMax = ?, MissInMiss = ?, MissOutMiss = ?, AddBreakToWorked = ?, AddUnusedBreakToOvertime = ?, AbsentLimit = ?, HalfDayLimit = ? " &
                                                                     "WHERE RedBr = ?", gaccConnection)
                    ' Each Add gives the name, type, size and SourceColumn. During Update,
                    ' SourceColumn tells the adapter which column of each changed DataRow supplies
                    ' the value.
                    gaccdaShifts.UpdateCommand.Parameters.Add("@Workgroup", OleDbType.Integer, 4, "Workgroup")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    ' UnsignedTinyInt is one unsigned byte, so WD can only carry values from 0 to
                    ' 255.
                    gaccdaShifts.UpdateCommand.Parameters.Add("@WD", OleDbType.UnsignedTinyInt, 1, "WD")
                    ' Time settings such as OvertimeAfter travel as 8-byte Date values, the same
                    ' type the table's other time columns use here.
                    gaccdaShifts.UpdateCommand.Parameters.Add("@OvertimeAfter", OleDbType.Date, 8, "OvertimeAfter")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@AcceptFrom", OleDbType.Date, 8, "AcceptFrom")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@Start", OleDbType.Date, 8, "Start")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@AllowedLate", OleDbType.Date, 8, "AllowedLate")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@RefusedAfter", OleDbType.Date, 8, "RefusedAfter")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@BreakStart", OleDbType.Date, 8, "BreakStart")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@BreakStop", OleDbType.Date, 8, "BreakStop")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@BreakTime", OleDbType.Date, 8, "BreakTime")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@EarlyLeave", OleDbType.Date, 8, "EarlyLeave")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@Stop", OleDbType.Date, 8, "Stop")
                    ' Flag columns are sent as OleDb Boolean values, while the time columns around
                    ' them stay Date.
                    gaccdaShifts.UpdateCommand.Parameters.Add("@Slide", OleDbType.Boolean, 1, "Slide")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@OvertimeMax", OleDbType.Date, 8, "OvertimeMax")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@MissInMiss", OleDbType.Boolean, 1, "MissInMiss")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@MissOutMiss", OleDbType.Boolean, 1, "MissOutMiss")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@AddBreakToWorked", OleDbType.Boolean, 1, "AddBreakToWorked")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@AddUnusedBreakToOvertime", OleDbType.Boolean, 1, "AddUnusedBreakToOvertime")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@AbsentLimit", OleDbType.Date, 8, "AbsentLimit")
                    gaccdaShifts.UpdateCommand.Parameters.Add("@HalfDayLimit", OleDbType.Date, 8, "HalfDayLimit")
                    ' The key parameter reads the Original row version, so the WHERE clause finds
                    ' the row as it was loaded. For example, if RedBr was edited from 5 to 7 in
                    ' memory, the update still targets RedBr = 5.
                    Dim prmRedBr As OleDbParameter = gaccdaShifts.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prmRedBr.SourceColumn = "RedBr"
                    prmRedBr.SourceVersion = DataRowVersion.Original

                    ' Deleted DataRows have no Current version, so the delete key must come from
                    ' the Original version. Reading the current value of a deleted row would
                    ' throw.
                    gaccdaShifts.DeleteCommand = New OleDbCommand("DELETE FROM Shifts WHERE RedBr = ?", gaccConnection)
                    Dim prmRedBrDelete As OleDbParameter = gaccdaShifts.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prmRedBrDelete.SourceColumn = "RedBr"
                    prmRedBrDelete.SourceVersion = DataRowVersion.Original

                    ' RedBr is left out because the database assigns it. The 21 placeholders match
                    ' the 21 Add calls below, one for one and in column order. No statement in
                    ' this branch reads the generated RedBr back, so an inserted row keeps
                    ' whatever RedBr the DataTable gave it.
                    gaccdaShifts.InsertCommand = New OleDbCommand("INSERT INTO Shifts (Workgroup, [Name], WD, OvertimeAfter, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, Slide, OvertimeMax, MissInMiss, MissOutMiss, AddBreakToWorked, AddUnusedBreakToOvertime, AbsentLimit, HalfDayLimit) " &
                                                                  "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    'set is autonumber
                    gaccdaShifts.InsertCommand.Parameters.Add("@Workgroup", OleDbType.Integer, 4, "Workgroup")
                    gaccdaShifts.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaShifts.InsertCommand.Parameters.Add("@WD", OleDbType.UnsignedTinyInt, 1, "WD")
                    gaccdaShifts.InsertCommand.Parameters.Add("@OvertimeAfter", OleDbType.Date, 8, "OvertimeAfter")
                    gaccdaShifts.InsertCommand.Parameters.Add("@AcceptFrom", OleDbType.Date, 8, "AcceptFrom")
                    gaccdaShifts.InsertCommand.Parameters.Add("@Start", OleDbType.Date, 8, "Start")
                    gaccdaShifts.InsertCommand.Parameters.Add("@AllowedLate", OleDbType.Date, 8, "AllowedLate")
                    gaccdaShifts.InsertCommand.Parameters.Add("@RefusedAfter", OleDbType.Date, 8, "RefusedAfter")
                    gaccdaShifts.InsertCommand.Parameters.Add("@BreakStart", OleDbType.Date, 8, "BreakStart")
                    gaccdaShifts.InsertCommand.Parameters.Add("@BreakStop", OleDbType.Date, 8, "BreakStop")
                    gaccdaShifts.InsertCommand.Parameters.Add("@BreakTime", OleDbType.Date, 8, "BreakTime")
                    gaccdaShifts.InsertCommand.Parameters.Add("@EarlyLeave", OleDbType.Date, 8, "EarlyLeave")
                    gaccdaShifts.InsertCommand.Parameters.Add("@Stop", OleDbType.Date, 8, "Stop")
                    gaccdaShifts.InsertCommand.Parameters.Add("@Slide", OleDbType.Boolean, 1, "Slide")
                    gaccdaShifts.InsertCommand.Parameters.Add("@OvertimeMax", OleDbType.Date, 8, "OvertimeMax")
                    gaccdaShifts.InsertCommand.Parameters.Add("@MissInMiss", OleDbType.Boolean, 1, "MissInMiss")
                    gaccdaShifts.InsertCommand.Parameters.Add("@MissOutMiss", OleDbType.Boolean, 1, "MissOutMiss")
                    gaccdaShifts.InsertCommand.Parameters.Add("@AddBreakToWorked", OleDbType.Boolean, 1, "AddBreakToWorked")
                    gaccdaShifts.InsertCommand.Parameters.Add("@AddUnusedBreakToOvertime", OleDbType.Boolean, 1, "AddUnusedBreakToOvertime")
                    gaccdaShifts.InsertCommand.Parameters.Add("@AbsentLimit", OleDbType.Date, 8, "AbsentLimit")
                    gaccdaShifts.InsertCommand.Parameters.Add("@HalfDayLimit", OleDbType.Date, 8, "HalfDayLimit")

                ' SqlClient binds parameters by name rather than by position. Here each @name in
                ' the SQL text must match a name passed to Add.
                Case Is = "SQL"
                    gsqldaShifts = New SqlDataAdapter("SELECT * FROM Shifts", gsqlConnection)
                    ' The column list and types mirror the Access branch, so gdtShifts gets the
                    ' same shape whichever backend fills it.
                    gsqldaShifts.UpdateCommand = New SqlCommand("UPDATE Shifts SET Workgroup = @Workgroup, Name = @Name, WD = @WD, OvertimeAfter = @OvertimeAfter, AcceptFrom = @AcceptFrom, Start = @Start, AllowedLate = @AllowedLate, RefusedAfter = @RefusedAfter, BreakStart = @BreakStart, BreakStop = @BreakStop, " &
                                                                 "BreakTime = @BreakTime, EarlyLeave = @EarlyLeave, Stop = @Stop, Slide = @Slide, OvertimeMax = @OvertimeMax, MissInMiss = @MissInMiss, MissOutMiss = @MissOutMiss, AddBreakToWorked = @AddBreakToWorked, AddUnusedBreakToOvertime = @AddUnusedBreakToOvertime, AbsentLimit = @AbsentLimit, HalfDayLimit = @HalfDayLimit " &
                                                                 "WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaShifts.UpdateCommand.Parameters.Add("@Workgroup", SqlDbType.Int, 4, "Workgroup")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@WD", SqlDbType.TinyInt, 1, "WD")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@OvertimeAfter", SqlDbType.DateTime, 8, "OvertimeAfter")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@AcceptFrom", SqlDbType.DateTime, 8, "AcceptFrom")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@Start", SqlDbType.DateTime, 8, "Start")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@AllowedLate", SqlDbType.DateTime, 8, "AllowedLate")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@RefusedAfter", SqlDbType.DateTime, 8, "RefusedAfter")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@BreakStart", SqlDbType.DateTime, 8, "BreakStart")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@BreakStop", SqlDbType.DateTime, 8, "BreakStop")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@BreakTime", SqlDbType.DateTime, 8, "BreakTime")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@EarlyLeave", SqlDbType.DateTime, 8, "EarlyLeave")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@Stop", SqlDbType.DateTime, 8, "Stop")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@Slide", SqlDbType.Bit, 1, "Slide")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@OvertimeMax", SqlDbType.DateTime, 8, "OvertimeMax")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@MissInMiss", SqlDbType.Bit, 1, "MissInMiss")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@MissOutMiss", SqlDbType.Bit, 1, "MissOutMiss")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@AddBreakToWorked", SqlDbType.Bit, 1, "AddBreakToWorked")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@AddUnusedBreakToOvertime", SqlDbType.Bit, 1, "AddUnusedBreakToOvertime")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@AbsentLimit", SqlDbType.DateTime, 8, "AbsentLimit")
                    gsqldaShifts.UpdateCommand.Parameters.Add("@HalfDayLimit", SqlDbType.DateTime, 8, "HalfDayLimit")
                    ' As in the Access branch, the Original version keeps the WHERE clause pointed
                    ' at the row as loaded, even if RedBr changed in memory.
                    Dim prmRedBr As SqlParameter = gsqldaShifts.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prmRedBr.SourceColumn = "RedBr"
                    prmRedBr.SourceVersion = DataRowVersion.Original

                    ' A deleted row keeps only its original values, so the key again comes from
                    ' DataRowVersion.Original.
                    gsqldaShifts.DeleteCommand = New SqlCommand("DELETE FROM Shifts WHERE RedBr = @RedBr", gsqlConnection)
                    Dim prmRedBrDelete As SqlParameter = gsqldaShifts.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prmRedBrDelete.SourceColumn = "RedBr"
                    prmRedBrDelete.SourceVersion = DataRowVersion.Original

                    ' The trailing SELECT returns the row just inserted, found through
                    ' SCOPE_IDENTITY. With the command's default UpdatedRowSource, the adapter
                    ' copies that returned row back into the DataRow, so the new RedBr reaches
                    ' gdtShifts.
                    gsqldaShifts.InsertCommand = New SqlCommand("INSERT INTO Shifts (Workgroup, Name, WD, OvertimeAfter, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, Slide, OvertimeMax, MissInMiss, MissOutMiss, AddBreakToWorked, AddUnusedBreakToOvertime, AbsentLimit, HalfDayLimit) " &
                                                                "VALUES (@Workgroup, @Name, @WD, @OvertimeAfter, @AcceptFrom, @Start, @AllowedLate, @RefusedAfter, @BreakStart, @BreakStop, @BreakTime, @EarlyLeave, @Stop, @Slide, @OvertimeMax, @MissInMiss, @MissOutMiss, @AddBreakToWorked, @AddUnusedBreakToOvertime, @AbsentLimit, @HalfDayLimit); " &
                                                                "SELECT * FROM Shifts WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                    'set is autonumber
                    gsqldaShifts.InsertCommand.Parameters.Add("@Workgroup", SqlDbType.Int, 4, "Workgroup")
                    gsqldaShifts.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    ' SQL Server TinyInt also spans 0 to 255, so WD has the same range on both
                    ' backends.
                    gsqldaShifts.InsertCommand.Parameters.Add("@WD", SqlDbType.TinyInt, 1, "WD")
                    gsqldaShifts.InsertCommand.Parameters.Add("@OvertimeAfter", SqlDbType.DateTime, 8, "OvertimeAfter")
                    gsqldaShifts.InsertCommand.Parameters.Add("@AcceptFrom", SqlDbType.DateTime, 8, "AcceptFrom")
                    gsqldaShifts.InsertCommand.Parameters.Add("@Start", SqlDbType.DateTime, 8, "Start")
                    gsqldaShifts.InsertCommand.Parameters.Add("@AllowedLate", SqlDbType.DateTime, 8, "AllowedLate")
                    gsqldaShifts.InsertCommand.Parameters.Add("@RefusedAfter", SqlDbType.DateTime, 8, "RefusedAfter")
                    gsqldaShifts.InsertCommand.Parameters.Add("@BreakStart", SqlDbType.DateTime, 8, "BreakStart")
                    gsqldaShifts.InsertCommand.Parameters.Add("@BreakStop", SqlDbType.DateTime, 8, "BreakStop")
                    gsqldaShifts.InsertCommand.Parameters.Add("@BreakTime", SqlDbType.DateTime, 8, "BreakTime")
                    gsqldaShifts.InsertCommand.Parameters.Add("@EarlyLeave", SqlDbType.DateTime, 8, "EarlyLeave")
                    gsqldaShifts.InsertCommand.Parameters.Add("@Stop", SqlDbType.DateTime, 8, "Stop")
                    gsqldaShifts.InsertCommand.Parameters.Add("@Slide", SqlDbType.Bit, 1, "Slide")
                    gsqldaShifts.InsertCommand.Parameters.Add("@OvertimeMax", SqlDbType.DateTime, 8, "OvertimeMax")
                    gsqldaShifts.InsertCommand.Parameters.Add("@MissInMiss", SqlDbType.Bit, 1, "MissInMiss")
                    gsqldaShifts.InsertCommand.Parameters.Add("@MissOutMiss", SqlDbType.Bit, 1, "MissOutMiss")
                    gsqldaShifts.InsertCommand.Parameters.Add("@AddBreakToWorked", SqlDbType.Bit, 1, "AddBreakToWorked")
                    gsqldaShifts.InsertCommand.Parameters.Add("@AddUnusedBreakToOvertime", SqlDbType.Bit, 1, "AddUnusedBreakToOvertime")
                    gsqldaShifts.InsertCommand.Parameters.Add("@AbsentLimit", SqlDbType.DateTime, 8, "AbsentLimit")
                    gsqldaShifts.InsertCommand.Parameters.Add("@HalfDayLimit", SqlDbType.DateTime, 8, "HalfDayLimit")

            End Select

            ' The table name comes from the shared name array, indexed by the enum, and is set
            ' before the fill.
            gdtShifts.TableName = garrTableNames(enumTableNames.Shifts)

            'Zemi gi slogovite od bazata (Fill gi so nivnata originalna vrednost)
            'GMT vremeto da go konvertira vo Local Time:
            If fnDatabaseFill_With_UTC_DateTime(gdtShifts, gaccdaShifts, gsqldaShifts) = False Then
                ' A failed fill returns here, before the primary key is set, so the caller gets
                ' False and gdtShifts has no key.
                Return False
            End If

            'Koj kolona e Primary kaj tabelata Shifts, za Update Delete Insert
            gdtShifts.PrimaryKey = New DataColumn() {gdtShifts.Columns("RedBr")}

            ' Reached only after the adapters are built, the fill succeeded and RedBr has been
            ' made the key.
            Return True

        Catch ex As Exception

            ' Any exception thrown while building commands, filling or setting the key is logged
            ' with this method's name and swallowed. The caller sees only False.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & "Exception: ," & ex.Message)

            ' False is the only failure signal here; no exception leaves the function.
            Return False

        End Try
    End Function

    'NEvents

    Friend Sub subSetdaTAEvents()

        ' This needs the ACE OLEDB 12.0 provider installed on the machine, because the connection
        ' names it directly.
        Const CONNECTION_STRING As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
        ' The leading backslash is there because the path is appended straight onto the
        ' application directory. For example, C:\App becomes C:\App\Database\NEvents.accdb; and
        ' the trailing semicolon ends the connection string.
        Const DATA_FILE As String = "\Database\NEvents.accdb;"

        ' The connection is never opened explicitly. Fill opens a closed connection itself and
        ' closes it again when it finishes.
        Dim conNEvents As OleDbConnection = New OleDbConnection(CONNECTION_STRING & My.Application.Info.DirectoryPath & DATA_FILE)

        ' The adapter here only reads. No update, delete or insert commands are built for
        ' TAEvents.
        Dim daNEvents = New OleDbDataAdapter("SELECT * FROM TAEvents", conNEvents)

        ' This sub has no Try block, so a missing file or provider raises an exception to the
        ' caller. On a repeat call the primary key is already set, so Fill refreshes rows with
        ' matching RedBr instead of adding duplicates.
        daNEvents.Fill(gdtTAEvents)

        ' The key is set after the first fill, which lets later lookups and repeat fills match
        ' rows by RedBr.
        gdtTAEvents.PrimaryKey = New DataColumn() {gdtTAEvents.Columns("RedBr")}
        ' The table is named from the same shared array used for Shifts, indexed by the TAEvents
        ' enum value.
        gdtTAEvents.TableName = garrTableNames(enumTableNames.TAEvents)

        ' This only drops the local reference. Fill has already closed the connection, and nothing
        ' here disposes it.
        conNEvents = Nothing

    End Sub

End Module
