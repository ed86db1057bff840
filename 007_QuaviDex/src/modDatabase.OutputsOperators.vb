' Prepares the data adapters that move rows between in-memory tables and either an Access database
' through OleDb or SQL Server through SqlClient, chosen by the text in gstrDBType. The FO and
' Operators setup functions also load their shared DataTable through
' fnDatabaseFill_With_UTC_DateTime, set RedBr as its primary key and report success as a Boolean.
' That fill is handed both the OleDb and the SqlClient adapter, though only the one for the
' current type is built here. The Nastani and SystemEvents routines give their adapters only an
' insert command, so added rows are written out but updates and deletes are not.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Data.SqlDbType
Imports System.Data.ConnectionState
Imports System.Data.DataRowState
Imports QuaviDex.modConstants
Imports QuaviDex.modVarijabli
Imports QuaviDex.modFunkcii

Partial Module modDatabase

    ''' <summary>
    ''' Builds the FO adapter for the active database type, fills gdtFO through it, adds an
    ''' in-memory Status column and keys the table by RedBr. Returns False when the fill reports
    ''' failure or when any step throws; in the second case the exception message is logged first.
    ''' </summary>
    Friend Function fnSetdaFO() As Boolean
        Try
            ' Only "Access" and "SQL" build an adapter; any other value skips both cases, and the
            ' fill below runs with whatever the global adapters already hold.
            Select Case gstrDBType
                Case "Access"
                    ' SELECT * brings back every column, including ones the update and insert
                    ' commands never write, so the table's schema follows the database table.
                    gaccdaFO = New OleDbDataAdapter("SELECT * FROM FO", gaccConnection)
                    ' OleDb ignores parameter names and binds by position, so the Parameters.Add
                    ' calls below must stay in the same order as the ? markers; moving one would
                    ' send its value to the wrong column.
                    gaccdaFO.UpdateCommand = New OleDbCommand("UPDATE FO SET [Name] = ?, Vreme = ?, FATZ = ?, Enable = ?, FollowDS = ?, Controller = ?, FO = ?, FollowDR = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaFO.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaFO.UpdateCommand.Parameters.Add("@Vreme", OleDbType.UnsignedTinyInt, 1, "Vreme")
                    gaccdaFO.UpdateCommand.Parameters.Add("@FATZ", OleDbType.Integer, 4, "FATZ")
                    gaccdaFO.UpdateCommand.Parameters.Add("@Enable", OleDbType.Boolean, 1, "Enable")
                    gaccdaFO.UpdateCommand.Parameters.Add("@FollowDS", OleDbType.UnsignedTinyInt, 1, "FollowDS")
                    gaccdaFO.UpdateCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaFO.UpdateCommand.Parameters.Add("@FO", OleDbType.UnsignedTinyInt, 1, "FO")
                    gaccdaFO.UpdateCommand.Parameters.Add("@FollowDR", OleDbType.UnsignedTinyInt, 1, "FollowDR")
                    ' The key is read from the row's Original version, so a row whose RedBr was
                    ' edited in memory is still matched by the value it was loaded with.
                    With gaccdaFO.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' Deletes find the row by its loaded key in the same way as updates.
                    gaccdaFO.DeleteCommand = New OleDbCommand("DELETE FROM FO WHERE RedBr = ?", gaccConnection)
                    With gaccdaFO.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The Access insert writes only four columns and reads nothing back, so the
                    ' new row's RedBr and other defaulted columns in gdtFO are not refreshed from
                    ' the database by this command.
                    gaccdaFO.InsertCommand = New OleDbCommand("INSERT INTO FO ([Name], Controller, FO, Enable) VALUES (?, ?, ?, ?)", gaccConnection)
                    gaccdaFO.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaFO.InsertCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                    gaccdaFO.InsertCommand.Parameters.Add("@FO", OleDbType.UnsignedTinyInt, 1, "FO")
                    gaccdaFO.InsertCommand.Parameters.Add("@Enable", OleDbType.Boolean, 1, "Enable")


                Case "SQL"
                    ' Same adapter shape for SQL Server; here parameters bind by name, so their
                    ' order in the list does not have to match the SQL text.
                    gsqldaFO = New SqlClient.SqlDataAdapter("SELECT * FROM FO", gsqlConnection)
                    gsqldaFO.UpdateCommand = New SqlClient.SqlCommand("UPDATE FO SET Name = @Name, Vreme = @Vreme, FATZ = @FATZ, Enable = @Enable, FollowDS = @FollowDS, Controller = @Controller, FO = @FO, FollowDR = @FollowDR WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaFO.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaFO.UpdateCommand.Parameters.Add("@Vreme", SqlDbType.TinyInt, 1, "Vreme")
                    gsqldaFO.UpdateCommand.Parameters.Add("@FATZ", SqlDbType.Int, 4, "FATZ")
                    gsqldaFO.UpdateCommand.Parameters.Add("@Enable", SqlDbType.Bit, 1, "Enable")
                    gsqldaFO.UpdateCommand.Parameters.Add("@FollowDS", SqlDbType.TinyInt, 1, "FollowDS")
                    gsqldaFO.UpdateCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaFO.UpdateCommand.Parameters.Add("@FO", SqlDbType.TinyInt, 1, "FO")
                    gsqldaFO.UpdateCommand.Parameters.Add("@FollowDR", SqlDbType.TinyInt, 1, "FollowDR")
                    With gsqldaFO.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaFO.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM FO WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaFO.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The trailing SELECT on SCOPE_IDENTITY returns the row just inserted, and the
                    ' adapter copies it back into the DataRow, so the new RedBr and any database
                    ' defaults appear in gdtFO right after Update.
                    gsqldaFO.InsertCommand = New SqlClient.SqlCommand("INSERT INTO FO (Name, Controller, FO, Enable) VALUES (@Name, @Controller, @FO, @Enable); SELECT * FROM FO WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaFO.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaFO.InsertCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                    gsqldaFO.InsertCommand.Parameters.Add("@FO", SqlDbType.TinyInt, 1, "FO")
                    gsqldaFO.InsertCommand.Parameters.Add("@Enable", SqlDbType.Bit, 1, "Enable")
            End Select

            ' The table's name comes from the shared garrTableNames array, indexed by the enum
            ' value for FO.
            gdtFO.TableName = garrTableNames(enumTableNames.FO)

            ' Both adapters are passed and the helper picks one. A False result stops setup here,
            ' before the Status column and key are added.
            If fnDatabaseFill_With_UTC_DateTime(gdtFO, gaccdaFO, gsqldaFO) = False Then Return False

            ' Status is bound to no adapter command, so it lives only in memory and is never
            ' written back to FO. Calling this function again on the same gdtFO would try to add a
            ' second Status column, which throws, and the function would return False.
            gdtFO.Columns.Add("Status", System.Type.GetType("System.Byte"))
            ' Every loaded row starts as OutputState.Unknown; on an empty table the loop does
            ' nothing.
            For Each lvRow As DataRow In gdtFO.Rows
                lvRow("Status") = OutputState.Unknown
            Next lvRow

            ' Keying by RedBr lets callers use Rows.Find with that value; if the loaded data held
            ' a duplicate or null RedBr, this assignment throws and the function returns False.
            gdtFO.PrimaryKey = {gdtFO.Columns("RedBr")}

            Return True

        Catch ex As Exception
            ' The logged text is the method name, then ", Exception: ," and then the message.
            subWriteLog(MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets up an insert-only adapter for Nastani on a connection of its own,
    ''' gaccConnectionNastaniWrite or gsqlConnectionWrite, rather than the main connection. There is
    ''' no Try, so any exception reaches the caller, and an unknown gstrDBType leaves both adapters
    ''' untouched.
    ''' </summary>
    Friend Sub subSetdaNastaniWrite()
        Select Case gstrDBType
            Case "Access"
                gaccdaNastaniWrite = New OleDbDataAdapter("SELECT * FROM Nastani", gaccConnectionNastaniWrite)
                ' Nine ? markers are bound by position to the nine parameters below, from Vreme
                ' first to FO last; the list must stay aligned with the column order in the text.
                gaccdaNastaniWrite.InsertCommand = New OleDbCommand("INSERT INTO Nastani (Vreme, Nastan, Controller, Korisnik, ID, Vrata, Citac, FI, FO) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnectionNastaniWrite)
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Vreme", OleDbType.Date, 8, "Vreme")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Nastan", OleDbType.Integer, 4, "Nastan")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Controller", OleDbType.Integer, 4, "Controller")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Korisnik", OleDbType.Integer, 4, "Korisnik")
                ' ID is sent as UnsignedInt here and as BigInt in the SQL case; both read the same
                ' ID column of the DataRow.
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 8, "ID")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Vrata", OleDbType.Integer, 4, "Vrata")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@Citac", OleDbType.Integer, 4, "Citac")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@FI", OleDbType.Integer, 4, "FI")
                gaccdaNastaniWrite.InsertCommand.Parameters.Add("@FO", OleDbType.Integer, 4, "FO")

            Case "SQL"
                gsqldaNastaniWrite = New SqlClient.SqlDataAdapter("SELECT * FROM Nastani", gsqlConnectionWrite)
                ' No identity SELECT follows this insert, so written rows are not refreshed from
                ' the database after Update.
                gsqldaNastaniWrite.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Nastani (Vreme, Nastan, Controller, Korisnik, ID, Vrata, Citac, FI, FO)VALUES (@Vreme, @Nastan, @Controller, @Korisnik, @ID, @Vrata, @Citac, @FI, @FO)", gsqlConnectionWrite)
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Vreme", SqlDbType.DateTime, 8, "Vreme")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Nastan", SqlDbType.Int, 4, "Nastan")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Controller", SqlDbType.Int, 4, "Controller")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@ID", SqlDbType.BigInt, 8, "ID")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Vrata", SqlDbType.Int, 4, "Vrata")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@Citac", SqlDbType.Int, 4, "Citac")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@FI", SqlDbType.Int, 4, "FI")
                gsqldaNastaniWrite.InsertCommand.Parameters.Add("@FO", SqlDbType.Int, 4, "FO")
        End Select
    End Sub

    ''' <summary>
    ''' Sets up an insert-only adapter for SystemEvents rows. Access gets its own write connection,
    ''' while the SQL case uses the shared gsqlConnection rather than gsqlConnectionWrite.
    ''' Exceptions are caught and dropped, so the caller gets no sign of failure and the adapter may
    ''' be left unset.
    ''' </summary>
    Friend Sub subSetdaSystemEventsWrite()
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaSystemEventsWrite = New OleDbDataAdapter("SELECT * FROM SystemEvents", gaccConnectionSystemEventsWrite)
                    ' Five positional markers, matched in order by ItemRedBr, Event, Operator,
                    ' Detail1 and OperatorName.
                    gaccdaSystemEventsWrite.InsertCommand = New OleDbCommand("INSERT INTO SystemEvents (ItemRedBr, Event, Operator, Detail1, OperatorName) VALUES (?, ?, ?, ?, ?)", gaccConnectionSystemEventsWrite)
                    gaccdaSystemEventsWrite.InsertCommand.Parameters.Add("@ItemRedBr", OleDbType.Integer, 4, "ItemRedBr")
                    gaccdaSystemEventsWrite.InsertCommand.Parameters.Add("@Event", OleDbType.Integer, 4, "Event")
                    gaccdaSystemEventsWrite.InsertCommand.Parameters.Add("@Operator", OleDbType.Integer, 4, "Operator")
                    ' Detail1 is declared at 50 characters and OperatorName at 20, the same sizes
                    ' as in the SQL case.
                    gaccdaSystemEventsWrite.InsertCommand.Parameters.Add("@Detail1", OleDbType.VarWChar, 50, "Detail1")
                    gaccdaSystemEventsWrite.InsertCommand.Parameters.Add("@OperatorName", OleDbType.VarWChar, 20, "OperatorName")

                Case "SQL"
                    gsqldaSystemEventsWrite = New SqlClient.SqlDataAdapter("SELECT * FROM SystemEvents", gsqlConnection)
                    gsqldaSystemEventsWrite.InsertCommand = New SqlClient.SqlCommand("INSERT INTO SystemEvents (ItemRedBr, Event, Operator, Detail1, OperatorName)VALUES (@ItemRedBr, @Event, @Operator, @Detail1, @OperatorName)", gsqlConnection)
                    gsqldaSystemEventsWrite.InsertCommand.Parameters.Add("@ItemRedBr", SqlDbType.Int, 4, "ItemRedBr")
                    gsqldaSystemEventsWrite.InsertCommand.Parameters.Add("@Event", SqlDbType.Int, 4, "Event")
                    gsqldaSystemEventsWrite.InsertCommand.Parameters.Add("@Operator", SqlDbType.Int, 4, "Operator")
                    gsqldaSystemEventsWrite.InsertCommand.Parameters.Add("@Detail1", SqlDbType.NVarChar, 50, "Detail1")
                    gsqldaSystemEventsWrite.InsertCommand.Parameters.Add("@OperatorName", SqlDbType.NVarChar, 20, "OperatorName")
            End Select

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Operators adapter, fills gdtOperators, keys it by RedBr and stores the RedBr of
    ''' the operator named WebServer in gintWebOperator. Returns False after logging if anything
    ''' throws, or without logging if the fill reports failure.
    ''' </summary>
    Friend Function fnSetdaOperators() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaOperators = New OleDbDataAdapter("SELECT * FROM Operators", gaccConnection)

                    ' Thirteen SET markers are followed by the WHERE marker, and the fourteen
                    ' parameters below are added in that order, so a new column must go into both
                    ' the text and the list at the same position.
                    gaccdaOperators.UpdateCommand = New OleDbCommand("UPDATE Operators SET [Name] = ?, Lozinka = ?, Dozvoli = ?, Style = ?, Shadow = ?, HideDoors = ?, HideInputs = ?, HideOutputs = ?, " &
                                                                                    "NoControlDoors = ?, NoControlOutputs = ?, HideMaps = ?, AccessEventDetails = ?, HideCameras = ? WHERE RedBr = ?", gaccConnection)

                    gaccdaOperators.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 20, "Name")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@Lozinka", OleDbType.VarWChar, 32, "Lozinka")
                    ' Dozvoli travels as binary data of up to 250 bytes, in both database cases.
                    gaccdaOperators.UpdateCommand.Parameters.Add("@Dozvoli", OleDbType.VarBinary, 250, "Dozvoli")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@Style", OleDbType.VarWChar, 250, "Style")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@Shadow", OleDbType.UnsignedTinyInt, 1, "Shadow")
                    ' A size of -1 is given for each long text column; in the SQL case -1 on
                    ' NVarChar means nvarchar(max).
                    gaccdaOperators.UpdateCommand.Parameters.Add("@HideDoors", OleDbType.VarWChar, -1, "HideDoors")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@HideInputs", OleDbType.VarWChar, -1, "HideInputs")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@HideOutputs", OleDbType.VarWChar, -1, "HideOutputs")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@NoControlDoors", OleDbType.VarWChar, -1, "NoControlDoors")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@NoControlOutputs", OleDbType.VarWChar, -1, "NoControlOutputs")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@HideMaps", OleDbType.VarWChar, -1, "HideMaps")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", OleDbType.VarWChar, -1, "AccessEventDetails")
                    gaccdaOperators.UpdateCommand.Parameters.Add("@HideCameras", OleDbType.VarWChar, -1, "HideCameras")


                    ' As in FO, the WHERE key uses the Original row version, so an edited RedBr
                    ' still matches the stored row.
                    With gaccdaOperators.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gaccdaOperators.DeleteCommand = New OleDbCommand("DELETE FROM Operators WHERE RedBr = ?", gaccConnection)
                    With gaccdaOperators.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The insert omits Style and Shadow, which only the update writes, so a new
                    ' operator gets the database defaults for those two columns.
                    gaccdaOperators.InsertCommand = New OleDbCommand("INSERT INTO Operators ([Name], Lozinka, Dozvoli, HideDoors, HideInputs, HideOutputs, " &
                                                                     "NoControlDoors, NoControlOutputs, HideMaps, AccessEventDetails, HideCameras) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)

                    gaccdaOperators.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 20, "Name")
                    gaccdaOperators.InsertCommand.Parameters.Add("@Lozinka", OleDbType.VarWChar, 32, "Lozinka")
                    gaccdaOperators.InsertCommand.Parameters.Add("@Dozvoli", OleDbType.VarBinary, 250, "Dozvoli")
                    gaccdaOperators.InsertCommand.Parameters.Add("@HideDoors", OleDbType.VarWChar, -1, "HideDoors")
                    gaccdaOperators.InsertCommand.Parameters.Add("@HideInputs", OleDbType.VarWChar, -1, "HideInputs")
                    gaccdaOperators.InsertCommand.Parameters.Add("@HideOutputs", OleDbType.VarWChar, -1, "HideOutputs")
                    gaccdaOperators.InsertCommand.Parameters.Add("@NoControlDoors", OleDbType.VarWChar, -1, "NoControlDoors")
                    gaccdaOperators.InsertCommand.Parameters.Add("@NoControlOutputs", OleDbType.VarWChar, -1, "NoControlOutputs")
                    gaccdaOperators.InsertCommand.Parameters.Add("@HideMaps", OleDbType.VarWChar, -1, "HideMaps")
                    gaccdaOperators.InsertCommand.Parameters.Add("@AccessEventDetails", OleDbType.VarWChar, -1, "AccessEventDetails")
                    gaccdaOperators.InsertCommand.Parameters.Add("@HideCameras", OleDbType.VarWChar, -1, "HideCameras")

                Case "SQL"
                    gsqldaOperators = New SqlClient.SqlDataAdapter("SELECT * FROM Operators", gsqlConnection)

                    ' Named parameters, so the order of the list is not tied to the text, but
                    ' every @name used here must have a matching parameter added below.
                    gsqldaOperators.UpdateCommand = New SqlClient.SqlCommand("UPDATE Operators SET " &
                                              "Name = @Name, Lozinka = @Lozinka, Dozvoli = @Dozvoli, Style = @Style, Shadow = @Shadow, " &
                                              "HideDoors = @HideDoors, HideInputs = @HideInputs, HideOutputs = @HideOutputs, " &
                                              "NoControlDoors = @NoControlDoors, NoControlOutputs = @NoControlOutputs, HideMaps = @HideMaps, AccessEventDetails = @AccessEventDetails, HideCameras = @HideCameras " &
                                              "WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaOperators.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 20, "Name")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@Lozinka", SqlDbType.NVarChar, 32, "Lozinka")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@Dozvoli", SqlDbType.VarBinary, 250, "Dozvoli")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@Style", SqlDbType.NVarChar, 250, "Style")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@Shadow", SqlDbType.TinyInt, 1, "Shadow")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@HideDoors", SqlDbType.NVarChar, -1, "HideDoors")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@HideInputs", SqlDbType.NVarChar, -1, "HideInputs")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@HideOutputs", SqlDbType.NVarChar, -1, "HideOutputs")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@NoControlDoors", SqlDbType.NVarChar, -1, "NoControlDoors")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@NoControlOutputs", SqlDbType.NVarChar, -1, "NoControlOutputs")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@HideMaps", SqlDbType.NVarChar, -1, "HideMaps")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", SqlDbType.NVarChar, -1, "AccessEventDetails")
                    gsqldaOperators.UpdateCommand.Parameters.Add("@HideCameras", SqlDbType.NVarChar, -1, "HideCameras")

                    With gsqldaOperators.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaOperators.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Operators WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaOperators.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' As for FO, the SCOPE_IDENTITY select returns the new row, so its RedBr and
                    ' defaulted Style and Shadow are copied back into gdtOperators after Update.
                    gsqldaOperators.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Operators (Name, Lozinka, Dozvoli, " &
                                                                             "HideDoors, HideInputs, HideOutputs, " &
                                                                             "NoControlDoors, NoControlOutputs, HideMaps, AccessEventDetails, HideCameras) VALUES (@Name, @Lozinka, @Dozvoli, @HideDoors, @HideInputs, @HideOutputs, @NoControlDoors, @NoControlOutputs, @HideMaps, @AccessEventDetails, @HideCameras); SELECT * FROM Operators WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaOperators.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 20, "Name")
                    gsqldaOperators.InsertCommand.Parameters.Add("@Lozinka", SqlDbType.NVarChar, 32, "Lozinka")
                    gsqldaOperators.InsertCommand.Parameters.Add("@Dozvoli", SqlDbType.VarBinary, 250, "Dozvoli")
                    gsqldaOperators.InsertCommand.Parameters.Add("@HideDoors", SqlDbType.NVarChar, -1, "HideDoors")
                    gsqldaOperators.InsertCommand.Parameters.Add("@HideInputs", SqlDbType.NVarChar, -1, "HideInputs")
                    gsqldaOperators.InsertCommand.Parameters.Add("@HideOutputs", SqlDbType.NVarChar, -1, "HideOutputs")
                    gsqldaOperators.InsertCommand.Parameters.Add("@NoControlDoors", SqlDbType.NVarChar, -1, "NoControlDoors")
                    gsqldaOperators.InsertCommand.Parameters.Add("@NoControlOutputs", SqlDbType.NVarChar, -1, "NoControlOutputs")
                    gsqldaOperators.InsertCommand.Parameters.Add("@HideMaps", SqlDbType.NVarChar, -1, "HideMaps")
                    gsqldaOperators.InsertCommand.Parameters.Add("@AccessEventDetails", SqlDbType.NVarChar, -1, "AccessEventDetails")
                    gsqldaOperators.InsertCommand.Parameters.Add("@HideCameras", SqlDbType.NVarChar, -1, "HideCameras")

            End Select

            ' The table's name comes from garrTableNames at the Operators index.
            gdtOperators.TableName = garrTableNames(enumTableNames.Operators)

            ' On a False result the function stops before the key is set and gintWebOperator keeps
            ' its earlier value.
            If fnDatabaseFill_With_UTC_DateTime(gdtOperators, gaccdaOperators, gsqldaOperators) = False Then Return False

            ' The key lets callers find an operator by RedBr with Rows.Find.
            gdtOperators.PrimaryKey = {gdtOperators.Columns("RedBr")}

            ' If no row has Name exactly 'WebServer', FirstOrDefault returns Nothing and the Item
            ' call throws; the Catch then logs it and returns False, even though the table is
            ' already loaded and keyed. With two such rows, the first returned by Select wins.
            gintWebOperator = CInt(gdtOperators.Select("Name = 'WebServer'").FirstOrDefault.Item("RedBr"))

            Return True

        Catch ex As Exception
            subWriteLog(MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Module
