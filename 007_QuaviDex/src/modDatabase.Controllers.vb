' Prepares the in-memory Controllers table and the data adapter that keeps it in step with the
' database, using OleDb for an Access file or SqlClient for SQL Server, as chosen by gstrDBType.
' fnSetdaControllers first builds the adapter's select, update, delete and insert commands for
' that back end. It then adds runtime-only columns to gdtControlers, fills the table through
' fnDatabaseFill_With_UTC_DateTime, keys it on RedBr and seeds the runtime columns on each loaded
' row. The adapters, connections and table are module-wide globals shared across modDatabase, so
' the chosen connection must be set up before this runs. Any exception is logged and reported to
' the caller as False.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase

    ''' <summary>
    ''' Returns True once the adapter is built and the table is filled, keyed and seeded. It returns
    ''' False if the fill helper reports failure or if any step throws. If gstrDBType matches
    ''' neither case, no adapter is built here, and the function goes straight on to the columns and
    ''' the fill with whatever adapters the globals already hold.
    ''' </summary>
    Friend Function fnSetdaControllers() As Boolean
        ' Every step below runs inside this Try, so an exception from command setup, a column add,
        ' the fill or the key assignment lands in the Catch block. Work done before the throw,
        ' such as columns already added to the table, is not undone.
        Try

            'lists
            Dim dtTime As DateTime

            'get the data
            Select Case gstrDBType

                ' OleDb binds parameters by position, not by name. The order of the Parameters.Add
                ' calls must therefore follow the order of the ? marks in each statement, and the
                ' @ names given below are only labels.
                Case "Access"

                    ' SELECT * returns every stored column, and Fill uses that result to shape the
                    ' database part of gdtControlers.
                    gaccdaControllers = New OleDbDataAdapter("SELECT * FROM Controllers", gaccConnection)
                    ' Name and Type are bracketed because they are reserved words in Access SQL.
                    ' The statement has 40 markers: 39 SET columns in the order the parameters are
                    ' added below, then RedBr last in the WHERE clause.
                    gaccdaControllers.UpdateCommand = New OleDbCommand("UPDATE Controllers SET Serial = ?, [Name] = ?, Portal = ?, Pool = ?, [Type] = ?, Ratio = ?, TimeZone = ?, Recycle = ?, LogEvents = ?, Site = ?, Mantrap = ?, APB1Timeout = ?, APB1Readers = ?, APB1EntryType = ?, APB1EnableReset = ?, APB1ResetTime = ?, APB2Timeout = ?, APB2Readers = ?, APB2EntryType = ?, APB2EnableReset = ?, APB2ResetTime = ?, TZ = ?, Holidays = ?, APB1ResetFI = ?, APB2ResetFI = ?, APBPowerReset = ?, GlobalFire = ?, Floors = ?, Lift = ?, CounterResetTime = ?, CounterResetDays = ?, CounterResetByInputs = ?, CounterThreshold = ?, CounterThresholdRelay = ?, CounterBlockReader1Option = ?, CounterCountUsersOption = ?, CounterZeroCross =?, CounterDisplay = ?, DisplayLanguage = ? WHERE RedBr = ?", gaccConnection)
                    ' Each parameter reads its value from the DataRow column named in the last
                    ' argument, taking the row's current value unless told otherwise.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Serial", OleDbType.Integer, 4, "Serial")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Portal", OleDbType.Integer, 4, "Portal")
                    ' OleDb Boolean fits the Access Yes/No field; the SQL branch uses Bit for the
                    ' same columns.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Pool", OleDbType.Boolean, 1, "Pool")
                    ' UnsignedTinyInt holds 0 to 255, so a row value outside that range fails
                    ' conversion when the update runs.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Type", OleDbType.UnsignedTinyInt, 1, "Type")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Ratio", OleDbType.UnsignedTinyInt, 1, "Ratio")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@TimeZone", OleDbType.VarWChar, 100, "TimeZone")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Recycle", OleDbType.Boolean, 1, "Recycle")
                    ' LogEvents is written as binary, so the row's column must hold a byte array
                    ' or DBNull when the row is saved.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@LogEvents", OleDbType.LongVarBinary, -1, "LogEvents")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Site", OleDbType.Integer, 4, "Site")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Mantrap", OleDbType.UnsignedTinyInt, 1, "Mantrap")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1Timeout", OleDbType.Integer, 4, "APB1Timeout")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1Readers", OleDbType.UnsignedTinyInt, 1, "APB1Readers")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1EntryType", OleDbType.UnsignedTinyInt, 1, "APB1EntryType")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1EnableReset", OleDbType.Boolean, 1, "APB1EnableReset")
                    ' OleDb Date carries both date and time, so reset times keep their seconds on
                    ' Access.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1ResetTime", OleDbType.Date, 8, "APB1ResetTime")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2Timeout", OleDbType.Integer, 4, "APB2Timeout")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2Readers", OleDbType.UnsignedTinyInt, 1, "APB2Readers")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2EntryType", OleDbType.UnsignedTinyInt, 1, "APB2EntryType")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2EnableReset", OleDbType.Boolean, 1, "APB2EnableReset")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2ResetTime", OleDbType.Date, 8, "APB2ResetTime")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@TZ", OleDbType.VarWChar, -1, "TZ")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Holidays", OleDbType.VarWChar, -1, "Holidays")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB1ResetFI", OleDbType.UnsignedTinyInt, 1, "APB1ResetFI")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APB2ResetFI", OleDbType.UnsignedTinyInt, 1, "APB2ResetFI")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@APBPowerReset", OleDbType.UnsignedTinyInt, 1, "APBPowerReset")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@GlobalFire", OleDbType.Boolean, 1, "GlobalFire")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Floors", OleDbType.VarWChar, -1, "Floors")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@Lift", OleDbType.Boolean, 1, "Lift")
                    ' The counter and display-language fields from here down appear only in the
                    ' update; the insert below stops at Lift.
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterResetTime", OleDbType.VarWChar, 5, "CounterResetTime")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterResetDays", OleDbType.UnsignedTinyInt, 1, "CounterResetDays")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterResetByInputs", OleDbType.UnsignedTinyInt, 1, "CounterResetByInputs")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterThreshold", OleDbType.Integer, 4, "CounterThreshold")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterThresholdRelay", OleDbType.UnsignedTinyInt, 1, "CounterThresholdRelay")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterBlockReader1Option", OleDbType.UnsignedTinyInt, 1, "CounterBlockReader1Option")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterCountUsersOption", OleDbType.UnsignedTinyInt, 1, "CounterCountUsersOption")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterZeroCross", OleDbType.Integer, 4, "CounterZeroCross")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@CounterDisplay", OleDbType.UnsignedTinyInt, 1, "CounterDisplay")
                    gaccdaControllers.UpdateCommand.Parameters.Add("@DisplayLanguage", OleDbType.UnsignedTinyInt, 1, "DisplayLanguage")
                    ' RedBr is added last because its ? is the final marker, the one in the WHERE
                    ' clause.
                    Dim ParameterRedBr1 As OleDbParameter = gaccdaControllers.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    ParameterRedBr1.SourceColumn = "RedBr"
                    ' The Original version makes the WHERE clause match the key as it was loaded.
                    ' An update therefore still finds the stored row even if RedBr was changed in
                    ' memory; with the default Current version it would search for the new value
                    ' instead.
                    ParameterRedBr1.SourceVersion = DataRowVersion.Original

                    ' The delete reads the key the same way, because a row marked deleted has no
                    ' current version to read from.
                    gaccdaControllers.DeleteCommand = New OleDbCommand("DELETE FROM Controllers WHERE RedBr = ?", gaccConnection)
                    Dim ParameterRedBr As OleDbParameter = gaccdaControllers.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    ParameterRedBr.SourceColumn = "RedBr"
                    ParameterRedBr.SourceVersion = DataRowVersion.Original

                    ' The insert lists 29 columns, Serial through Lift, and omits RedBr and the
                    ' counter and display-language fields, so a new row gets whatever the table
                    ' supplies for those. There is no follow-up select here, unlike in the SQL
                    ' branch, so this command does not read the new row's RedBr back into the
                    ' DataRow.
                    gaccdaControllers.InsertCommand = New OleDbCommand("INSERT INTO Controllers (Serial, [Name], Portal, Pool, [Type], Ratio, TimeZone, Recycle, LogEvents, Site, Mantrap, APB1Timeout, APB1Readers, APB1EntryType, APB1EnableReset, APB1ResetTime, APB2Timeout, APB2Readers, APB2EntryType, APB2EnableReset, APB2ResetTime, TZ, Holidays, APB1ResetFI, APB2ResetFI, APBPowerReset, GlobalFire,  Floors, Lift) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    ' These 29 parameters repeat the first 29 of the update in the same order,
                    ' matching the 29 ? markers.
                    gaccdaControllers.InsertCommand.Parameters.Add("@Serial", OleDbType.Integer, 4, "Serial")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Portal", OleDbType.Integer, 4, "Portal")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Pool", OleDbType.Boolean, 1, "Pool")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Type", OleDbType.UnsignedTinyInt, 1, "Type")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Ratio", OleDbType.UnsignedTinyInt, 1, "Ratio")
                    gaccdaControllers.InsertCommand.Parameters.Add("@TimeZone", OleDbType.VarWChar, 100, "TimeZone")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Recycle", OleDbType.Boolean, 1, "Recycle")
                    gaccdaControllers.InsertCommand.Parameters.Add("@LogEvents", OleDbType.LongVarBinary, -1, "LogEvents")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Site", OleDbType.Integer, 4, "Site")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Mantrap", OleDbType.UnsignedTinyInt, 1, "Mantrap")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1Timeout", OleDbType.Integer, 4, "APB1Timeout")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1Readers", OleDbType.UnsignedTinyInt, 1, "APB1Readers")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1EntryType", OleDbType.UnsignedTinyInt, 1, "APB1EntryType")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1EnableReset", OleDbType.Boolean, 1, "APB1EnableReset")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1ResetTime", OleDbType.Date, 8, "APB1ResetTime")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2Timeout", OleDbType.Integer, 4, "APB2Timeout")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2Readers", OleDbType.UnsignedTinyInt, 1, "APB2Readers")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2EntryType", OleDbType.UnsignedTinyInt, 1, "APB2EntryType")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2EnableReset", OleDbType.Boolean, 1, "APB2EnableReset")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2ResetTime", OleDbType.Date, 8, "APB2ResetTime")
                    gaccdaControllers.InsertCommand.Parameters.Add("@TZ", OleDbType.VarWChar, -1, "TZ")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Holidays", OleDbType.VarWChar, -1, "Holidays")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB1ResetFI", OleDbType.UnsignedTinyInt, 1, "APB1ResetFI")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APB2ResetFI", OleDbType.UnsignedTinyInt, 1, "APB2ResetFI")
                    gaccdaControllers.InsertCommand.Parameters.Add("@APBPowerReset", OleDbType.UnsignedTinyInt, 1, "APBPowerReset")
                    gaccdaControllers.InsertCommand.Parameters.Add("@GlobalFire", OleDbType.Boolean, 1, "GlobalFire")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Floors", OleDbType.VarWChar, -1, "Floors")
                    gaccdaControllers.InsertCommand.Parameters.Add("@Lift", OleDbType.Boolean, 1, "Lift")

                ' SqlClient binds parameters by name, so each @ name below must match one in the
                ' statement text, and the order of the Add calls does not matter.
                Case "SQL"

                    ' This is the same select as in the Access branch, so both back ends give
                    ' gdtControlers the same stored columns.
                    gsqldaControllers = New SqlDataAdapter("Select * FROM Controllers", gsqlConnection)
                    ' The same 39 SET columns as the Access update, named rather than positional,
                    ' with the row found by @RedBr.
                    gsqldaControllers.UpdateCommand = New SqlCommand("UPDATE Controllers Set Serial = @Serial, Name = @Name, Portal = @Portal, Pool = @Pool, Type = @Type, Ratio = @Ratio, TimeZone = @TimeZone, Recycle = @Recycle, LogEvents = @LogEvents, Site = @Site, Mantrap = @Mantrap, APB1Timeout = @APB1Timeout, APB1Readers = @APB1Readers, APB1EntryType = @APB1EntryType, APB1EnableReset = @APB1EnableReset, APB1ResetTime = @APB1ResetTime, APB2Timeout = @APB2Timeout, APB2Readers = @APB2Readers, APB2EntryType = @APB2EntryType, APB2EnableReset = @APB2EnableReset, APB2ResetTime = @APB2ResetTime, TZ = @TZ, Holidays = @Holidays, APB1ResetFI = @APB1ResetFI, APB2ResetFI = @APB2ResetFI, APBPowerReset = @APBPowerReset, GlobalFire = @GlobalFire, Floors = @Floors, Lift = @Lift, CounterResetTime = @CounterResetTime, CounterResetDays = @CounterResetDays, CounterResetByInputs = @CounterResetByInputs, CounterThreshold = @CounterThreshold, CounterThresholdRelay = @CounterThresholdRelay, CounterBlockReader1Option = @CounterBlockReader1Option, CounterCountUsersOption = @CounterCountUsersOption, CounterZeroCross = @CounterZeroCross, CounterDisplay = @CounterDisplay, DisplayLanguage = @DisplayLanguage WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Serial", SqlDbType.Int, 4, "Serial")
                    ' Name is sized to 30 characters and TimeZone to 100, the same sizes the
                    ' Access branch uses.
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Portal", SqlDbType.Int, 4, "Portal")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Pool", SqlDbType.Bit, 1, "Pool")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Type", SqlDbType.TinyInt, 1, "Type")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Ratio", SqlDbType.TinyInt, 1, "Ratio")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@TimeZone", SqlDbType.NVarChar, 100, "TimeZone")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Recycle", SqlDbType.Bit, 1, "Recycle")
                    ' In SqlClient a size of -1 on VarBinary or NVarChar means max. The same holds
                    ' for TZ, Holidays and Floors below, so those values are sent without a length
                    ' cap.
                    gsqldaControllers.UpdateCommand.Parameters.Add("@LogEvents", SqlDbType.VarBinary, -1, "LogEvents")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Site", SqlDbType.Int, 4, "Site")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Mantrap", SqlDbType.TinyInt, 1, "Mantrap")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1Timeout", SqlDbType.Int, 4, "APB1Timeout")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1Readers", SqlDbType.TinyInt, 1, "APB1Readers")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1EntryType", SqlDbType.TinyInt, 1, "APB1EntryType")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1EnableReset", SqlDbType.Bit, 1, "APB1EnableReset")
                    ' SmallDateTime keeps time only to the minute, so a reset time of 10:15:40 is
                    ' stored as 10:16. Its range is also narrower than DateTime, unlike the Date
                    ' parameter in the Access branch.
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1ResetTime", SqlDbType.SmallDateTime, 4, "APB1ResetTime")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2Timeout", SqlDbType.Int, 4, "APB2Timeout")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2Readers", SqlDbType.TinyInt, 1, "APB2Readers")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2EntryType", SqlDbType.TinyInt, 1, "APB2EntryType")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2EnableReset", SqlDbType.Bit, 1, "APB2EnableReset")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2ResetTime", SqlDbType.SmallDateTime, 4, "APB2ResetTime")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@TZ", SqlDbType.NVarChar, -1, "TZ")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Holidays", SqlDbType.NVarChar, -1, "Holidays")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB1ResetFI", SqlDbType.TinyInt, 1, "APB1ResetFI")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APB2ResetFI", SqlDbType.TinyInt, 1, "APB2ResetFI")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@APBPowerReset", SqlDbType.TinyInt, 1, "APBPowerReset")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@GlobalFire", SqlDbType.Bit, 1, "GlobalFire")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Floors", SqlDbType.NVarChar, -1, "Floors")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@Lift", SqlDbType.Bit, 1, "Lift")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterResetTime", SqlDbType.NVarChar, 5, "CounterResetTime")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterResetDays", SqlDbType.TinyInt, 1, "CounterResetDays")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterResetByInputs", SqlDbType.TinyInt, 1, "CounterResetByInputs")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterThreshold", SqlDbType.Int, 4, "CounterThreshold")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterThresholdRelay", SqlDbType.TinyInt, 1, "CounterThresholdRelay")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterBlockReader1Option", SqlDbType.TinyInt, 1, "CounterBlockReader1Option")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterCountUsersOption", SqlDbType.TinyInt, 1, "CounterCountUsersOption")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterZeroCross", SqlDbType.Int, 4, "CounterZeroCross")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@CounterDisplay", SqlDbType.TinyInt, 1, "CounterDisplay")
                    gsqldaControllers.UpdateCommand.Parameters.Add("@DisplayLanguage", SqlDbType.TinyInt, 1, "DisplayLanguage")
                    ' The Add call for RedBr names no source column; the next two lines bind it to
                    ' the row's original key, as in the Access branch.
                    Dim ParameterRedBr1 As SqlParameter = gsqldaControllers.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)

                    ParameterRedBr1.SourceColumn = "RedBr"
                    ParameterRedBr1.SourceVersion = DataRowVersion.Original

                    ' The delete also reads the original RedBr, since a row marked deleted keeps
                    ' only its original values.
                    gsqldaControllers.DeleteCommand = New SqlCommand("DELETE FROM Controllers WHERE RedBr = @RedBr", gsqlConnection)
                    Dim ParameterRedBr As SqlParameter = gsqldaControllers.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)

                    ParameterRedBr.SourceColumn = "RedBr"
                    ParameterRedBr.SourceVersion = DataRowVersion.Original

                    ' After the insert, the batch selects the row whose RedBr equals
                    ' SCOPE_IDENTITY(), the identity value this insert created in this scope. The
                    ' adapter copies that returned row back into the DataRow. The in-memory row
                    ' thus picks up its new RedBr and any values the table filled in, including
                    ' the counter fields this insert leaves out.
                    gsqldaControllers.InsertCommand = New SqlCommand("INSERT INTO Controllers (Serial, Name, Portal, Pool, Type, Ratio, TimeZone, Recycle,  LogEvents, Site, Mantrap, APB1Timeout, APB1Readers, APB1EntryType, APB1EnableReset,  APB1ResetTime, APB2Timeout, APB2Readers, APB2EntryType, APB2EnableReset, APB2ResetTime,  TZ, Holidays, APB1ResetFI, APB2ResetFI, APBPowerReset, GlobalFire,  Floors, Lift) VALUES (@Serial, @Name, @Portal, @Pool, @Type, @Ratio, @TimeZone, @Recycle, @LogEvents, @Site, @Mantrap, @APB1Timeout, @APB1Readers, @APB1EntryType, @APB1EnableReset, @APB1ResetTime, @APB2Timeout, @APB2Readers, @APB2EntryType, @APB2EnableReset, @APB2ResetTime, @TZ, @Holidays, @APB1ResetFI, @APB2ResetFI, @APBPowerReset, @GlobalFire, @Floors, @Lift); Select * FROM Controllers WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    ' RedBr gets no insert parameter because the server assigns it and the
                    ' trailing select brings it back.
                    gsqldaControllers.InsertCommand.Parameters.Add("@Serial", SqlDbType.Int, 4, "Serial")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Portal", SqlDbType.Int, 4, "Portal")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Pool", SqlDbType.Bit, 1, "Pool")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Type", SqlDbType.TinyInt, 1, "Type")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Ratio", SqlDbType.TinyInt, 1, "Ratio")
                    gsqldaControllers.InsertCommand.Parameters.Add("@TimeZone", SqlDbType.NVarChar, 100, "TimeZone")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Recycle", SqlDbType.Bit, 1, "Recycle")
                    gsqldaControllers.InsertCommand.Parameters.Add("@LogEvents", SqlDbType.VarBinary, -1, "LogEvents")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Site", SqlDbType.Int, 4, "Site")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Mantrap", SqlDbType.TinyInt, 1, "Mantrap")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1Timeout", SqlDbType.Int, 4, "APB1Timeout")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1Readers", SqlDbType.TinyInt, 1, "APB1Readers")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1EntryType", SqlDbType.TinyInt, 1, "APB1EntryType")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1EnableReset", SqlDbType.Bit, 1, "APB1EnableReset")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1ResetTime", SqlDbType.SmallDateTime, 4, "APB1ResetTime")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2Timeout", SqlDbType.Int, 4, "APB2Timeout")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2Readers", SqlDbType.TinyInt, 1, "APB2Readers")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2EntryType", SqlDbType.TinyInt, 1, "APB2EntryType")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2EnableReset", SqlDbType.Bit, 1, "APB2EnableReset")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2ResetTime", SqlDbType.SmallDateTime, 4, "APB2ResetTime")
                    gsqldaControllers.InsertCommand.Parameters.Add("@TZ", SqlDbType.NVarChar, -1, "TZ")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Holidays", SqlDbType.NVarChar, -1, "Holidays")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB1ResetFI", SqlDbType.TinyInt, 1, "APB1ResetFI")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APB2ResetFI", SqlDbType.TinyInt, 1, "APB2ResetFI")
                    gsqldaControllers.InsertCommand.Parameters.Add("@APBPowerReset", SqlDbType.TinyInt, 1, "APBPowerReset")
                    gsqldaControllers.InsertCommand.Parameters.Add("@GlobalFire", SqlDbType.Bit, 1, "GlobalFire")
                    gsqldaControllers.InsertCommand.Parameters.Add("@Floors", SqlDbType.NVarChar, -1, "Floors")
                    ' The list ends at Lift, matching the 29 columns named in the insert.
                    gsqldaControllers.InsertCommand.Parameters.Add("@Lift", SqlDbType.Bit, 1, "Lift")

            End Select

            'controllers
            gdtControlers.TableName = garrTableNames(enumTableNames.Controllers)

            'additional runtime columns
            gdtControlers.Columns.Add("Network", Type.GetType("System.Boolean"))
            ' These columns and the ones after them are added before the fill and appear in no
            ' command above. Fill leaves them DBNull, and the adapter never writes them to the
            ' database. Running this function a second time on the same table would make
            ' Columns.Add throw a duplicate-name exception, which leads to the Catch and a False
            ' result.
            gdtControlers.Columns.Add("PortalName", Type.GetType("System.String"))
            gdtControlers.Columns.Add("PoolNow", Type.GetType("System.Boolean"))
            ' arrAdresa, arrACK and arrEventPoolBytes are byte-array columns; they stay DBNull
            ' until other code assigns an array.
            gdtControlers.Columns.Add("arrAdresa", Type.GetType("System.Byte[]"))
            gdtControlers.Columns.Add("arrACK", Type.GetType("System.Byte[]"))
            gdtControlers.Columns.Add("arrEventPoolBytes", Type.GetType("System.Byte[]"))

            ' Each pass adds four columns, and there are 24 passes, giving 96 columns whose names
            ' end in the pass number. On the third pass, for example, the columns are TZName3,
            ' TZPocetok3, TZKraj3 and TZWD3.
            For i As Integer = 1 To 24
                gdtControlers.Columns.Add("TZName" & i.ToString, Type.GetType("System.String"))
                gdtControlers.Columns.Add("TZPocetok" & i.ToString, Type.GetType("System.DateTime"))
                gdtControlers.Columns.Add("TZKraj" & i.ToString, Type.GetType("System.DateTime"))
                gdtControlers.Columns.Add("TZWD" & i.ToString, Type.GetType("System.Int32"))
            Next

            ' Conected is used with this exact spelling, so any code that reads the column must
            ' use the same name.
            gdtControlers.Columns.Add("Conected", Type.GetType("System.Int32"))
            gdtControlers.Columns.Add("Image", Type.GetType("System.String"))
            gdtControlers.Columns.Add("StatusUpdated", Type.GetType("System.Boolean"))
            ' FireState is a Byte column, which the CByte(1) in the seed loop below matches.
            gdtControlers.Columns.Add("FireState", Type.GetType("System.Byte"))
            gdtControlers.Columns.Add("GAPB", Type.GetType("System.Int32"))
            gdtControlers.Columns.Add("OnlineTime", Type.GetType("System.DateTime"))

            ' The fill runs after every runtime column exists, so each loaded row carries them
            ' from the start. The helper is given the table and both adapters, and a False result
            ' stops here before the key and row defaults are set. After a successful fill, the
            ' primary key set next needs every loaded RedBr to be unique and non-null; otherwise
            ' the assignment throws into the Catch. Once the key is set, rows can be found by
            ' RedBr with Rows.Find.
            If fnDatabaseFill_With_UTC_DateTime(gdtControlers, gaccdaControllers, gsqldaControllers) = False Then Return False

            'set primary key 
            gdtControlers.PrimaryKey = New DataColumn() {gdtControlers.Columns("RedBr")}

            ' One fixed value, far in the future, serves as every row's starting OnlineTime.
            ' DateTime is a value type, so each row stores its own copy.
            dtTime = New DateTime(2100, 1, 1)

            'then set some value on each data-row as needed...
            For Each dr As DataRow In gdtControlers.Rows
                ' Seeds runtime state on each loaded row only. Rows added to the table later do
                ' not pass through this loop, so they start with DBNull in these columns unless
                ' the code that creates them sets values.
                dr("StatusUpdated") = False
                ' FireState starts at 1 on every loaded row, stored as a Byte to suit the column
                ' type.
                dr("FireState") = CByte(1)
                dr("GAPB") = 0
                ' OnlineTime starts at the fixed value set above the loop, the same for every row.
                dr("OnlineTime") = dtTime
            Next dr

            ' Reached only when the fill succeeded, the key was set and every loaded row was
            ' seeded.
            Return True

        Catch exc As Exception
            'Log the exception 
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & exc.Message)

            'exit
            Return False
        End Try

    End Function

End Module
