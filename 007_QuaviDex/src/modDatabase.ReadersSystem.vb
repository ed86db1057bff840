' Sets up the data adapters that move the Readers and Sistem tables between the database and
' in-memory DataTables, using OLE DB for an Access database or SqlClient for SQL Server depending
' on the text in gstrDBType. fnSetdaReaders builds select, update, delete and insert commands,
' then loads gdtReaders through fnDatabaseFill_With_UTC_DateTime, keys it on RedBr and adds a
' Boolean column that exists only in memory. subSetdaReaderTypes fills gdtRType from
' pipe-delimited strings rather than from the database. fnSetdaSistem only builds the Sistem
' adapter commands and does no fill. Every command is bound to whatever gaccConnection or
' gsqlConnection holds at the time of the call.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Data.OleDb

Partial Module modDatabase
#Region "Database Connection and DataTables"
#End Region

#Region "Friend Functions"
    ''' <summary>
    ''' Returns True only when the adapter is built, the fill succeeds and the key and extra column
    ''' are in place. Any exception is logged and reported as False, so callers must test the
    ''' result.
    ''' </summary>
    Friend Function fnSetdaReaders() As Boolean
        Try
            ' Only the exact strings "Access" and "SQL" build an adapter; for any other value
            ' neither branch runs and the method goes straight to the fill step with the adapter
            ' globals as they already are.
            Select Case gstrDBType
                Case "Access"
                    ' SELECT * brings every table column into gdtReaders, and the parameters below
                    ' find their values by these column names, so a renamed database column must
                    ' also be renamed in the SourceColumn arguments.
                    gaccdaReaders = New OleDbDataAdapter("SELECT * FROM Readers", gaccConnection)
                    ' OLE DB binds ? placeholders by position, not by name, so the parameters must
                    ' be added in exactly this order: 40 SET columns from Serial to PINLength,
                    ' then RedBr for the WHERE clause, 41 in all. Brackets make Jet read Name,
                    ' Door and Type as column names rather than keywords.
                    gaccdaReaders.UpdateCommand = New OleDbCommand("UPDATE Readers " _
                                                                    & "SET Serial = ?, [Name] = ?, [Door] = ?, FATZ = ?, BypassAPB = ?, WType = ?, [Type] = ?, " _
                                                                    & "AreaEnter = ?, AreaExit = ?, BuzzerLevel = ?, SendWrongFinger = ?, WrongFingerID = ?, SendWrongKeycode = ?, WrongKeycodeID = ?, " _
                                                                    & "ASendWiegand = ?, BSendWiegand = ?, AID = ?, BID = ?, EntryMode = ?, Controller = ?, Reader = ?, SecurityLevel = ?, " _
                                                                    & "APBResetTime = ?, AccessByTZ = ?, AccessDeniedAllowed = ?, DeniedBlockTime = ?, FAByTZ = ?, Sensitivity = ?, BackLight = ?, " _
                                                                    & "UsersRequired = ?, Camera = ?, ChannelAssigment1 = ?, ChannelAssigment2 = ?, " _
                                                                    & " ChannelAssigment3 = ?, ChannelAssigment4 = ?, DisplayAddress = ?, " _
                                                                    & "DisplaySendCard = ?, DisplayEventCodeExpiry = ?, DisplayCardExpiry = ?, PINLength = ? " _
                                                                    & "WHERE RedBr = ?", gaccConnection)
                    ' The row is matched on RedBr alone, so the delete goes through whatever the
                    ' other columns hold in the database.
                    gaccdaReaders.DeleteCommand = New OleDbCommand("DELETE FROM Readers WHERE RedBr = ?", gaccConnection)
                    ' Only 13 columns are written on insert; the rest get whatever the database
                    ' supplies. RedBr is not in the list, and unlike the SQL Server branch no
                    ' SELECT follows, so the new row's RedBr in gdtReaders is not refreshed from
                    ' the database. The vbCrLf and spaces are only whitespace inside the SQL text.
                    gaccdaReaders.InsertCommand = New OleDbCommand("INSERT INTO Readers ([Name], Door, Controller, Reader, EntryMode, AccessByTZ, AreaEnter, AreaExit, " _
                                                                   & vbCrLf & "                                                                    ChannelAssigment1, " _
                                                                   & "ChannelAssigment2, ChannelAssigment3, ChannelAssigment4, PINLength) " _
                                                                   & "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    ' The fourth argument is the SourceColumn, so the adapter fills each parameter
                    ' from that column of the row being saved, using its current value. The sizes
                    ' cap the text fields at 9, 30 and 10 characters.
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Serial", OleDbType.VarWChar, 9, "Serial")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Door", OleDbType.UnsignedTinyInt, 1, "Door")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@FATZ", OleDbType.Integer, 4, "FATZ")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@BypassAPB", OleDbType.Boolean, 1, "BypassAPB")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@WType", OleDbType.Integer, 4, "WType")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Type", OleDbType.UnsignedTinyInt, 1, "Type")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@AreaEnter", OleDbType.Integer, 4, "AreaEnter")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@AreaExit", OleDbType.Integer, 4, "AreaExit")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@BuzzerLevel", OleDbType.UnsignedTinyInt, 1, "BuzzerLevel")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@SendWrongFinger", OleDbType.Boolean, 1, "SendWrongFinger")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@WrongFingerID", OleDbType.VarWChar, 10, "WrongFingerID")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@SendWrongKeycode", OleDbType.Boolean, 1, "SendWrongKeycode")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@WrongKeycodeID", OleDbType.VarWChar, 10, "WrongKeycodeID")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@ASendWiegand", OleDbType.Boolean, 1, "ASendWiegand")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@BSendWiegand", OleDbType.Boolean, 1, "BSendWiegand")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@AID", OleDbType.VarWChar, 10, "AID")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@BID", OleDbType.VarWChar, 10, "BID")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@EntryMode", OleDbType.UnsignedTinyInt, 1, "EntryMode")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Reader", OleDbType.UnsignedTinyInt, 1, "Reader")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@SecurityLevel", OleDbType.UnsignedTinyInt, 1, "SecurityLevel")
                    ' APBResetTime is the only date value sent.
                    gaccdaReaders.UpdateCommand.Parameters.Add("@APBResetTime", OleDbType.Date, 8, "APBResetTime")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@AccessByTZ", OleDbType.Boolean, 1, "AccessByTZ")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@AccessDeniedAllowed", OleDbType.UnsignedTinyInt, 1, "AccessDeniedAllowed")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@DeniedBlockTime", OleDbType.UnsignedTinyInt, 1, "DeniedBlockTime")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@FAByTZ", OleDbType.Boolean, 1, "FAByTZ")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Sensitivity", OleDbType.UnsignedTinyInt, 1, "Sensitivity")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@BackLight", OleDbType.UnsignedTinyInt, 1, "BackLight")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@UsersRequired", OleDbType.UnsignedTinyInt, 1, "UsersRequired")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@Camera", OleDbType.Integer, 4, "Camera")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment1", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment1")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment2", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment2")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment3", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment3")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment4", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment4")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@DisplayAddress", OleDbType.UnsignedTinyInt, 1, "DisplayAddress")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@DisplaySendCard", OleDbType.UnsignedTinyInt, 1, "DisplaySendCard")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@DisplayEventCodeExpiry", OleDbType.UnsignedTinyInt, 1, "DisplayEventCodeExpiry")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@DisplayCardExpiry", OleDbType.UnsignedTinyInt, 1, "DisplayCardExpiry")
                    gaccdaReaders.UpdateCommand.Parameters.Add("@PINLength", OleDbType.UnsignedTinyInt, 1, "PINLength")

                    ' RedBr is read from the Original row version, so the WHERE clause still finds
                    ' the stored row even if the key was edited in memory before the update.
                    Dim aParameter As OleDbParameter = gaccdaReaders.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    aParameter.SourceColumn = "RedBr"
                    aParameter.SourceVersion = DataRowVersion.Original
                    ' The Original version is required here as well, because a row marked Deleted
                    ' has no Current version to read from.
                    Dim aParameter2 As OleDbParameter = gaccdaReaders.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    aParameter2.SourceColumn = "RedBr"
                    aParameter2.SourceVersion = DataRowVersion.Original

                    ' These 13 parameters match the 13 ? markers in the VALUES list one for one
                    ' and in the same order as the column list.
                    gaccdaReaders.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaReaders.InsertCommand.Parameters.Add("@Door", OleDbType.UnsignedTinyInt, 1, "Door")
                    gaccdaReaders.InsertCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaReaders.InsertCommand.Parameters.Add("@Reader", OleDbType.UnsignedTinyInt, 1, "Reader")
                    gaccdaReaders.InsertCommand.Parameters.Add("@EntryMode", OleDbType.UnsignedTinyInt, 1, "EntryMode")
                    gaccdaReaders.InsertCommand.Parameters.Add("@AccessByTZ", OleDbType.Boolean, 1, "AccessByTZ")
                    gaccdaReaders.InsertCommand.Parameters.Add("@AreaEnter", OleDbType.Integer, 4, "AreaEnter")
                    gaccdaReaders.InsertCommand.Parameters.Add("@AreaExit", OleDbType.Integer, 4, "AreaExit")
                    gaccdaReaders.InsertCommand.Parameters.Add("@ChannelAssigment1", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment1")
                    gaccdaReaders.InsertCommand.Parameters.Add("@ChannelAssigment2", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment2")
                    gaccdaReaders.InsertCommand.Parameters.Add("@ChannelAssigment3", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment3")
                    gaccdaReaders.InsertCommand.Parameters.Add("@ChannelAssigment4", OleDbType.UnsignedTinyInt, 1, "ChannelAssigment4")
                    gaccdaReaders.InsertCommand.Parameters.Add("@PINLength", OleDbType.UnsignedTinyInt, 1, "PINLength")

                ' SqlClient binds parameters by their @names, so the order of the Add calls does
                ' not matter here, though it mirrors the Access branch.
                Case "SQL"
                    gsqldaReaders = New SqlDataAdapter("SELECT * FROM Readers", gsqlConnection)

                    ' Same 40 columns and RedBr key as the Access command. T-SQL accepts Name and
                    ' Type without brackets.
                    gsqldaReaders.UpdateCommand = New SqlCommand("UPDATE Readers " & _
                                                                   "SET Serial = @Serial, Name = @Name, Door = @Door, FATZ = @FATZ, BypassAPB = @BypassAPB, WType = @WType, " & _
                                                                    "Type = @Type, " & _
                                                                   "AreaEnter = @AreaEnter, AreaExit = @AreaExit, BuzzerLevel = @BuzzerLevel, " & _
                                                                    "SendWrongFinger = @SendWrongFinger, WrongFingerID = @WrongFingerID, " & _
                                                                    "SendWrongKeycode = @SendWrongKeycode, WrongKeycodeID = @WrongKeycodeID, " & _
                                                                   "ASendWiegand = @ASendWiegand, BSendWiegand = @BSendWiegand, AID = @AID, BID = @BID, " & _
                                                                   "EntryMode = @EntryMode, Controller = @Controller, Reader = @Reader, SecurityLevel = @SecurityLevel, " & _
                                                                   "APBResetTime = @APBResetTime, AccessByTZ = @AccessByTZ, AccessDeniedAllowed = @AccessDeniedAllowed, " & _
                                                                       "DeniedBlockTime = @DeniedBlockTime, " & _
                                                                   "FAByTZ = @FAByTZ, Sensitivity = @Sensitivity, BackLight = @BackLight, " & _
                                                                       "UsersRequired = @UsersRequired, Camera = @Camera, " & _
                                                                         "ChannelAssigment1 = @ChannelAssigment1, ChannelAssigment2 = @ChannelAssigment2, " & _
                                                                         "ChannelAssigment3 = @ChannelAssigment3, " & _
                                                                         " ChannelAssigment4 = @ChannelAssigment4, DisplayAddress = @DisplayAddress, " & _
                                                                         " DisplaySendCard = @DisplaySendCard, DisplayEventCodeExpiry = @DisplayEventCodeExpiry, " & _
                                                                             "DisplayCardExpiry = @DisplayCardExpiry, PINLength = @PINLength " & _
                                                                   "WHERE RedBr = @RedBr", gsqlConnection)
                    ' As in the Access branch, the delete is keyed on RedBr only.
                    gsqldaReaders.DeleteCommand = New SqlCommand("DELETE FROM Readers WHERE RedBr = @RedBr", gsqlConnection)
                    ' The trailing SELECT returns the row just inserted, matched by
                    ' SCOPE_IDENTITY, which only sees identities created in this batch's scope.
                    ' Because a manually built command defaults to UpdatedRowSource Both, the
                    ' adapter copies that returned row back into the DataRow, so the new row picks
                    ' up its database-assigned RedBr.
                    gsqldaReaders.InsertCommand = New SqlCommand("INSERT INTO Readers (Name, Door, Controller, Reader, EntryMode, AccessByTZ, AreaEnter, AreaExit, " & _
                                                                 "ChannelAssigment1, ChannelAssigment2, ChannelAssigment3, ChannelAssigment4, PINLength) " & _
                                                                 "VALUES (@Name, @Door, @Controller, @Reader, @EntryMode, @AccessByTZ, @AreaEnter, @AreaExit, " & _
                                                                 "@ChannelAssigment1, @ChannelAssigment2, @ChannelAssigment3, @ChannelAssigment4, @PINLength); " & _
                                                                    "SELECT * FROM Readers WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    ' Parameter names must match the @names in the command text exactly; the
                    ' fourth argument again names the DataRow column that supplies the value.
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Serial", SqlDbType.NVarChar, 9, "Serial")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Door", SqlDbType.TinyInt, 1, "Door")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@FATZ", SqlDbType.Int, 4, "FATZ")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@BypassAPB", SqlDbType.Bit, 1, "BypassAPB")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@WType", SqlDbType.Int, 4, "WType")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Type", SqlDbType.TinyInt, 1, "Type")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@AreaEnter", SqlDbType.Int, 4, "AreaEnter")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@AreaExit", SqlDbType.Int, 4, "AreaExit")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@BuzzerLevel", SqlDbType.TinyInt, 1, "BuzzerLevel")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@SendWrongFinger", SqlDbType.Bit, 1, "SendWrongFinger")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@WrongFingerID", SqlDbType.NVarChar, 10, "WrongFingerID")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@SendWrongKeycode", SqlDbType.Bit, 1, "SendWrongKeycode")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@WrongKeycodeID", SqlDbType.NVarChar, 10, "WrongKeycodeID")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@ASendWiegand", SqlDbType.Bit, 1, "ASendWiegand")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@BSendWiegand", SqlDbType.Bit, 1, "BSendWiegand")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@AID", SqlDbType.NVarChar, 10, "AID")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@BID", SqlDbType.NVarChar, 10, "BID")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@EntryMode", SqlDbType.TinyInt, 1, "EntryMode")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Reader", SqlDbType.TinyInt, 1, "Reader")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@SecurityLevel", SqlDbType.TinyInt, 1, "SecurityLevel")
                    ' Sent as DateTime; the value is whatever the DataRow holds, with no
                    ' conversion in this method.
                    gsqldaReaders.UpdateCommand.Parameters.Add("@APBResetTime", SqlDbType.DateTime, 8, "APBResetTime")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@AccessByTZ", SqlDbType.Bit, 1, "AccessByTZ")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@AccessDeniedAllowed", SqlDbType.TinyInt, 1, "AccessDeniedAllowed")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@DeniedBlockTime", SqlDbType.TinyInt, 1, "DeniedBlockTime")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@FAByTZ", SqlDbType.Bit, 1, "FAByTZ")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Sensitivity", SqlDbType.TinyInt, 1, "Sensitivity")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@BackLight", SqlDbType.TinyInt, 1, "BackLight")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@UsersRequired", SqlDbType.TinyInt, 1, "UsersRequired")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@Camera", SqlDbType.Int, 4, "Camera")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment1", SqlDbType.TinyInt, 1, "ChannelAssigment1")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment2", SqlDbType.TinyInt, 1, "ChannelAssigment2")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment3", SqlDbType.TinyInt, 1, "ChannelAssigment3")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@ChannelAssigment4", SqlDbType.TinyInt, 1, "ChannelAssigment4")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@DisplayAddress", SqlDbType.TinyInt, 1, "DisplayAddress")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@DisplaySendCard", SqlDbType.TinyInt, 1, "DisplaySendCard")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@DisplayEventCodeExpiry", SqlDbType.TinyInt, 1, "DisplayEventCodeExpiry")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@DisplayCardExpiry", SqlDbType.TinyInt, 1, "DisplayCardExpiry")
                    gsqldaReaders.UpdateCommand.Parameters.Add("@PINLength", SqlDbType.TinyInt, 1, "PINLength")

                    ' Same Original-version key binding as in the Access branch, for the same
                    ' reasons.
                    Dim aParameter As SqlParameter = gsqldaReaders.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    aParameter.SourceColumn = "RedBr"
                    aParameter.SourceVersion = DataRowVersion.Original
                    Dim aParameter2 As SqlParameter = gsqldaReaders.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    aParameter2.SourceColumn = "RedBr"
                    aParameter2.SourceVersion = DataRowVersion.Original

                    ' Only the columns listed in the INSERT are bound; every other column comes
                    ' back through the trailing SELECT.
                    gsqldaReaders.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaReaders.InsertCommand.Parameters.Add("@Door", SqlDbType.TinyInt, 1, "Door")
                    gsqldaReaders.InsertCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaReaders.InsertCommand.Parameters.Add("@Reader", SqlDbType.TinyInt, 1, "Reader")
                    gsqldaReaders.InsertCommand.Parameters.Add("@EntryMode", SqlDbType.TinyInt, 1, "EntryMode")
                    gsqldaReaders.InsertCommand.Parameters.Add("@AccessByTZ", SqlDbType.Bit, 1, "AccessByTZ")
                    gsqldaReaders.InsertCommand.Parameters.Add("@AreaEnter", SqlDbType.Int, 4, "AreaEnter")
                    gsqldaReaders.InsertCommand.Parameters.Add("@AreaExit", SqlDbType.Int, 4, "AreaExit")
                    gsqldaReaders.InsertCommand.Parameters.Add("@ChannelAssigment1", SqlDbType.TinyInt, 1, "ChannelAssigment1")
                    gsqldaReaders.InsertCommand.Parameters.Add("@ChannelAssigment2", SqlDbType.TinyInt, 1, "ChannelAssigment2")
                    gsqldaReaders.InsertCommand.Parameters.Add("@ChannelAssigment3", SqlDbType.TinyInt, 1, "ChannelAssigment3")
                    gsqldaReaders.InsertCommand.Parameters.Add("@ChannelAssigment4", SqlDbType.TinyInt, 1, "ChannelAssigment4")
                    gsqldaReaders.InsertCommand.Parameters.Add("@PINLength", SqlDbType.TinyInt, 1, "PINLength")
            End Select
            ' The table name is looked up by enum index, so it follows garrTableNames rather than
            ' a literal here.
            gdtReaders.TableName = garrTableNames(enumTableNames.Readers)
            ' Both adapter globals are passed, and only the one built above is configured by this
            ' call. On a False result the method stops before the key and extra column are
            ' applied.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtReaders, gaccdaReaders, gsqldaReaders) Then Return False
            ' The key is set after the fill, so Rows.Find can locate a reader by RedBr. If the
            ' loaded data held a duplicate or null RedBr, this line throws and the method returns
            ' False through the Catch.
            gdtReaders.PrimaryKey = New DataColumn() {gdtReaders.Columns("RedBr")}
            ' The column is added after the fill, so it is not part of SELECT *, and since no
            ' command has a parameter for it, it is never written to the database.
            gdtReaders.Columns.Add("LastTimeFailed", System.Type.GetType("System.Boolean"))
            ' Rows that already exist get DBNull in a newly added column, so this loop gives each
            ' loaded reader a definite False.
            For Each aRow As DataRow In gdtReaders.Rows
                aRow.Item("LastTimeFailed") = False
            Next
            Return True
        Catch ex As Exception
            ' The log line is the method name, then ", Exception: ,", then the exception message.
            ' No rethrow follows.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each entry is expected as RedBr|Name|PCode with an optional fourth part for WebLink. The
    ''' passed list is emptied at the end, so the caller's list is empty afterwards.
    ''' </summary>
    Friend Sub subSetdaReaderTypes(ByRef listReaderNames As System.Collections.Generic.List(Of String))
        ' With Resume Next any failing statement is skipped silently. If CInt fails on the first
        ' part, RedBr stays DBNull and the Rows.Add for that entry fails on the key, so the entry
        ' is dropped. A failing PCode leaves that cell DBNull but the row is still added. A
        ' duplicate RedBr fails Rows.Add, so the first entry wins. On a second call the
        ' Columns.Add lines fail and the existing columns are reused.
        On Error Resume Next
        gdtRType.TableName = "RType"
        gdtRType.Columns.Add("RedBr", GetType(Int32))
        gdtRType.Columns.Add("Name", GetType(String))
        gdtRType.Columns.Add("PCode", GetType(Int32))
        gdtRType.Columns.Add("WebLink", GetType(String))
        ' Setting the primary key also makes RedBr reject nulls, which is what drops entries whose
        ' first part is not a number.
        gdtRType.PrimaryKey = New DataColumn() {gdtRType.Columns("RedBr")}

        ' The array is declared once and reassigned by every Split in the loop.
        Dim str() As String
        For Each x As String In listReaderNames
            Dim drRow As DataRow
            ' For example "5|Reader A|12" splits into three parts and gives RedBr 5, Name "Reader
            ' A", PCode 12. "5|Reader A" has only two parts and is skipped, and any parts after
            ' the fourth are ignored.
            str = Split(x, "|")
            If str.Count() > 2 Then
                drRow = gdtRType.NewRow
                drRow("RedBr") = CInt(str(0))
                drRow("Name") = str(1)
                drRow("PCode") = CInt(str(2))
                ' With exactly three parts, WebLink stays DBNull.
                If str.Count() > 3 Then
                    drRow("WebLink") = str(3) 'Linkata do manuelot
                End If
                gdtRType.Rows.Add(drRow)
            End If
        Next
        ' The strings are no longer needed once gdtRType holds them.
        listReaderNames.Clear()
    End Sub

    ''' <summary>
    ''' Unlike fnSetdaReaders, this only builds commands: there is no delete command, no fill and no
    ''' primary key here. It returns False only if building the commands throws.
    ''' </summary>
    Friend Function fnSetdaSistem() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaSistem = New OleDbDataAdapter("SELECT * FROM Sistem", gaccConnection)
                    ' Only Value1 can change through an update; the Parameter name is written
                    ' once, on insert.
                    gaccdaSistem.UpdateCommand = New OleDbCommand("UPDATE Sistem " _
                                                                    & "SET Value1 = ? WHERE RedBr = ?", gaccConnection)

                    ' Size -1 is passed so that Value1 has no fixed length.
                    gaccdaSistem.UpdateCommand.Parameters.Add("@Value1", OleDbType.VarWChar, -1, "Value1")

                    Dim aParameter As OleDbParameter
                    ' The key is bound to the Original version so that an edit to RedBr in memory
                    ' does not change which row gets updated.
                    aParameter = gaccdaSistem.UpdateCommand.Parameters.Add("@RedBr", _
                                                                             OleDbType.Integer)
                    aParameter.SourceColumn = "RedBr"
                    aParameter.SourceVersion = DataRowVersion.Original

                    ' Parameter is bracketed so Jet reads it as a column name. No key is returned
                    ' after the insert, so a new row keeps its in-memory RedBr until the table is
                    ' reloaded.
                    gaccdaSistem.InsertCommand = New OleDbCommand("INSERT INTO Sistem ([Parameter], Value1) " _
                                                                    & "VALUES (?, ?)", gaccConnection)
                    ' At most 20 characters of the Parameter name are sent.
                    gaccdaSistem.InsertCommand.Parameters.Add("@Parameter", OleDbType.VarWChar, 20, "Parameter")
                    gaccdaSistem.InsertCommand.Parameters.Add("@Value1", OleDbType.VarWChar, -1, "Value1")

                ' Same two commands as the Access branch, with named parameters instead of
                ' positional ones.
                Case "SQL"
                    gsqldaSistem = New SqlDataAdapter("SELECT * FROM Sistem", gsqlConnection)

                    gsqldaSistem.UpdateCommand = New SqlCommand("UPDATE Sistem " & _
                                                                   "SET Value1 = @Value1 WHERE RedBr = @RedBr", gsqlConnection)

                    ' Size -1 on an NVarChar parameter means NVARCHAR(MAX), so Value1 is not
                    ' length-limited.
                    gsqldaSistem.UpdateCommand.Parameters.Add("@Value1", SqlDbType.NVarChar, -1, "Value1")


                    Dim aParameter As SqlParameter
                    ' Original-version key binding, as in the Access branch.
                    aParameter = gsqldaSistem.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    aParameter.SourceColumn = "RedBr"
                    aParameter.SourceVersion = DataRowVersion.Original

                    ' No SELECT follows this insert, so a database-generated RedBr is not copied
                    ' back into the row.
                    gsqldaSistem.InsertCommand = New SqlCommand("INSERT INTO Sistem (Parameter, Value1) " & _
                                                                   "VALUES (@Parameter, @Value1)", gsqlConnection)

                    ' Matches the 20-character cap used for the Access insert.
                    gsqldaSistem.InsertCommand.Parameters.Add("@Parameter", SqlDbType.NVarChar, 20, "Parameter")
                    gsqldaSistem.InsertCommand.Parameters.Add("@Value1", SqlDbType.NVarChar, -1, "Value1")

            End Select
            Return True
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function
#End Region

End Module
