' Builds the shared data adapters and DataTables used to rewrite specific columns in existing
' Operators, Controllers, Readers and Doors rows, with one variant for Access (OleDb) and one for
' SQL Server. Each function reads gstrDBType and rebuilds the matching global adapter with a
' SELECT and a parameterized UPDATE keyed by RedBr. One Operators variant also adds DELETE and
' INSERT commands. It then fills the matching global DataTable through
' fnDatabaseFill_With_UTC_DateTime and sets RedBr as that table's primary key, so callers can edit
' rows and push the changes back through the same adapter. The connections, adapters, tables and
' garrTableNames are shared module-level state, so the connection and gstrDBType must be set
' before any of these functions runs. Several functions assign the same Operators adapter, so
' whichever runs last decides which commands an Update will use.
Imports System.Data
Imports System.Data.SqlClient

Imports System.Data.OleDb
Imports System.Reflection
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Namespace My
    Partial Friend Class MyApplication


#Region "database Changes"


        ''' <summary>
        ''' Used during database migrations to set up the data adapter for
        ''' the Operators table for database versions 19-20. Initializes the
        ''' adapter with an update command for AccessEventDetails.
        ''' </summary>
        ''' <returns>True if successful, False if failure</returns>
        Friend Function fnSetdaOperators19to20() As Boolean

            ' The Try covers building the adapter, the fill and the key assignment, so any
            ' exception from these steps is logged and turned into a False result instead of
            ' reaching the caller.
            Try

                ' Only the adapter for the active backend is rebuilt, and the other global adapter
                ' keeps whatever it held before. If gstrDBType is neither "Access" nor "SQL", no
                ' case runs and the fill below works with the adapters as they already stood.
                Select Case gstrDBType
                    Case "Access"
                        ' SELECT * loads every Operators column, so the filled table carries whole
                        ' rows even though the update command writes only AccessEventDetails.
                        gaccdaOperators = New OleDbDataAdapter("SELECT * " & _
                                                               "FROM Operators", gaccConnection)
                        ' With OleDb the ? markers are positional: parameter names are ignored,
                        ' and the Add calls below must follow the marker order, AccessEventDetails
                        ' first and RedBr second.
                        gaccdaOperators.UpdateCommand = New OleDbCommand("UPDATE Operators " & _
                                                                          "SET AccessEventDetails = ? " & _
                                                                          "WHERE RedBr = ?", gaccConnection)

                        ' The last argument binds the parameter to the DataTable column, so during
                        ' Update each modified row supplies its current AccessEventDetails value.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", OleDbType.VarWChar, -1, "AccessEventDetails")
                        ' RedBr is bound to the Original row version, so the WHERE clause matches
                        ' the value read from the database. For example, a row loaded with RedBr 5
                        ' and changed in memory to 7 is still written where RedBr = 5.
                        With gaccdaOperators.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                    Case "SQL"
                        ' Same shape as the Access branch, but SqlClient binds by name, so
                        ' @AccessEventDetails and @RedBr are matched to the command text rather
                        ' than by position.
                        gsqldaOperators = New SqlDataAdapter("SELECT * " & _
                                                          "FROM Operators", gsqlConnection)
                        gsqldaOperators.UpdateCommand = New SqlCommand("UPDATE Operators " & _
                                                                       "SET AccessEventDetails = @AccessEventDetails " & _
                                                                       "WHERE RedBr = @RedBr", gsqlConnection)

                        ' With SqlDbType.NVarChar a size of -1 declares nvarchar(max), so long
                        ' text is not cut to a fixed length.
                        gsqldaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", SqlDbType.NVarChar, -1, "AccessEventDetails")
                        With gsqldaOperators.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                End Select

                gdtOperators.TableName = garrTableNames(enumTableNames.Operators)
                ' The helper receives the table and both adapters. On a False result, Exit
                ' Function leaves without assigning a return value, so this Boolean function
                ' returns its default, False, and the primary key is not set.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtOperators, gaccdaOperators, gsqldaOperators) Then Exit Function
                ' The key is set after the fill, so RedBr must then hold unique, non-null values
                ' across the loaded rows. Otherwise the assignment throws, the Catch logs it, and
                ' the result is False. The key also lets callers locate a row with Rows.Find on
                ' its RedBr.
                gdtOperators.PrimaryKey = {gdtOperators.Columns("RedBr")}
                Return True

            Catch ex As Exception
                ' The method name is read by reflection, so each log entry names the function that
                ' failed. Only the exception message is recorded, not the stack trace.
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Prepares Controllers for writing Floors and Lift. The adapter reads only RedBr, Floors
        ''' and Lift and has only an UpdateCommand, so only changes to existing rows can be written
        ''' back through it. It returns True once the table is filled and keyed, and False on any
        ''' failure.
        ''' </summary>
        Friend Function fnSetdaControllers24to25() As Boolean
            '------------------------------------------------------------------ 16.02.2011 -----------------------------------------------------'

            Try

                ' Only the branch matching gstrDBType runs; an unmatched value rebuilds neither
                ' adapter.
                Select Case gstrDBType
                    Case "Access"
                        gaccdaControllers = New OleDbDataAdapter("SELECT RedBr, Floors, Lift " & _
                                                                 "FROM Controllers", gaccConnection)
                        ' Three ? markers: Floors, then Lift, then RedBr for the WHERE. The Add
                        ' calls below follow that order exactly.
                        gaccdaControllers.UpdateCommand = New OleDbCommand("UPDATE Controllers " & _
                                                                                   "SET Floors = ?, Lift = ? " & _
                                                                                   "WHERE RedBr = ?", gaccConnection)

                        gaccdaControllers.UpdateCommand.Parameters.Add("@Floors", OleDbType.VarWChar, -1, "Floors")
                        ' Lift is sent as OleDbType.Boolean here and as SqlDbType.Bit on the SQL
                        ' side, so the column is written as a true/false value on both backends.
                        gaccdaControllers.UpdateCommand.Parameters.Add("@Lift", OleDbType.Boolean, 1, "Lift")
                        ' Binding RedBr to the Original version keeps the WHERE on the key value
                        ' that was read, not on any in-memory edit.
                        With gaccdaControllers.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    Case "SQL"
                        ' The fill reads just these three columns, so this query loads no other
                        ' Controllers data into the table.
                        gsqldaControllers = New SqlDataAdapter("Select RedBr, Floors, Lift " & _
                                                               "FROM Controllers", gsqlConnection)

                        ' Named parameters, so the order of the Add calls below is not tied to the
                        ' text as it is in the OleDb branch.
                        gsqldaControllers.UpdateCommand = New SqlCommand("UPDATE Controllers " & _
                                                                           "Set Floors = @Floors, Lift = @Lift " & _
                                                                           "WHERE RedBr = @RedBr", gsqlConnection)

                        gsqldaControllers.UpdateCommand.Parameters.Add("@Floors", SqlDbType.NVarChar, -1, "Floors")
                        gsqldaControllers.UpdateCommand.Parameters.Add("@Lift", SqlDbType.Bit, 1, "Lift")
                        With gsqldaControllers.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                End Select

                gdtControlers.TableName = garrTableNames(enumTableNames.Controllers)
                ' Same gate as in the other functions: a failed fill returns False before the key
                ' is set.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtControlers, gaccdaControllers, gsqldaControllers) Then Exit Function
                ' Fails through the Catch if the loaded RedBr values are duplicated or null.
                gdtControlers.PrimaryKey = {gdtControlers.Columns("RedBr")}
                Return True

            Catch ex As Exception
                ' Logged under this function's own name, then reported to the caller as False.
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Rebuilds the Operators adapter with UPDATE, DELETE and INSERT commands, so added,
        ''' modified and deleted rows in gdtOperators can all be written back through one Update
        ''' call. The UPDATE sets twelve columns, including Style and Shadow. The INSERT lists ten
        ''' and leaves those two out, so their values in new DataRows are not sent by the insert.
        ''' </summary>
        Friend Function fnSetdaOperators28to29() As Boolean

            Try

                Select Case gstrDBType
                    Case "Access"
                        gaccdaOperators = New OleDbDataAdapter("SELECT * " & _
                                                               "FROM Operators", gaccConnection)
                        ' Thirteen ? markers: the twelve SET values, then RedBr. The Add calls
                        ' below follow exactly that order, so inserting a column into this text
                        ' means inserting its parameter at the same position.
                        gaccdaOperators.UpdateCommand = New OleDbCommand("UPDATE Operators " & _
                                                                          "SET Name = ?, Lozinka = ?, Dozvoli = ?, Style = ?, Shadow = ?, HideDoors = ?, " & _
                                                                          "HideInputs = ?, HideOutputs = ?, NoControlDoors = ?, NoControlOutputs = ?, " & _
                                                                          "HideMaps = ?, AccessEventDetails = ? " & _
                                                                          "WHERE RedBr = ?", gaccConnection)

                        ' Name and Lozinka are limited to 20 and 8 characters by the parameter
                        ' size, and that size bounds what is transmitted for each value.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 20, "Name")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@Lozinka", OleDbType.VarWChar, 8, "Lozinka")
                        ' Dozvoli is sent as binary of up to 250 bytes, not as text, in both
                        ' branches.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@Dozvoli", OleDbType.VarBinary, 250, "Dozvoli")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@Style", OleDbType.VarWChar, 250, "Style")
                        ' Shadow is a single unsigned byte: UnsignedTinyInt here and TinyInt on
                        ' SQL Server, both covering 0 to 255.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@Shadow", OleDbType.UnsignedTinyInt, 1, "Shadow")
                        ' The Hide and NoControl columns use size -1 like AccessEventDetails, so
                        ' they are not bounded by a fixed length here.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@HideDoors", OleDbType.VarWChar, -1, "HideDoors")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@HideInputs", OleDbType.VarWChar, -1, "HideInputs")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@HideOutputs", OleDbType.VarWChar, -1, "HideOutputs")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@NoControlDoors", OleDbType.VarWChar, -1, "NoControlDoors")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@NoControlOutputs", OleDbType.VarWChar, -1, "NoControlOutputs")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@HideMaps", OleDbType.VarWChar, -1, "HideMaps")
                        gaccdaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", OleDbType.VarWChar, -1, "AccessEventDetails")
                        ' This is the thirteenth parameter and must stay last to match the final ?
                        ' in the WHERE clause.
                        With gaccdaOperators.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                        ' Deleted rows are located by RedBr alone.
                        gaccdaOperators.DeleteCommand = New OleDbCommand("DELETE FROM Operators " & _
                                                                         "WHERE RedBr = ?", gaccConnection)
                        ' Original is required here: a deleted DataRow keeps only its original
                        ' values, so the current version cannot supply the key.
                        With gaccdaOperators.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                        ' Ten markers, filled in order by the ten Add calls below. RedBr is not
                        ' supplied, and nothing is read back after this Access insert, so the
                        ' command does not refresh the DataRow's RedBr.
                        gaccdaOperators.InsertCommand = New OleDbCommand("INSERT INTO Operators " & _
                                                                         "(Name, Lozinka, Dozvoli, HideDoors, HideInputs, HideOutputs, " & _
                                                                         "NoControlDoors, NoControlOutputs, HideMaps, AccessEventDetails) " & _
                                                                         "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)

                        gaccdaOperators.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 20, "Name")
                        gaccdaOperators.InsertCommand.Parameters.Add("@Lozinka", OleDbType.VarWChar, 8, "Lozinka")
                        gaccdaOperators.InsertCommand.Parameters.Add("@Dozvoli", OleDbType.VarBinary, 250, "Dozvoli")
                        gaccdaOperators.InsertCommand.Parameters.Add("@HideDoors", OleDbType.VarWChar, -1, "HideDoors")
                        gaccdaOperators.InsertCommand.Parameters.Add("@HideInputs", OleDbType.VarWChar, -1, "HideInputs")
                        gaccdaOperators.InsertCommand.Parameters.Add("@HideOutputs", OleDbType.VarWChar, -1, "HideOutputs")
                        gaccdaOperators.InsertCommand.Parameters.Add("@NoControlDoors", OleDbType.VarWChar, -1, "NoControlDoors")
                        gaccdaOperators.InsertCommand.Parameters.Add("@NoControlOutputs", OleDbType.VarWChar, -1, "NoControlOutputs")
                        gaccdaOperators.InsertCommand.Parameters.Add("@HideMaps", OleDbType.VarWChar, -1, "HideMaps")
                        gaccdaOperators.InsertCommand.Parameters.Add("@AccessEventDetails", OleDbType.VarWChar, -1, "AccessEventDetails")

                    Case "SQL"
                        ' The SQL branch mirrors the Access commands column for column, with named
                        ' parameters in place of ? markers.
                        gsqldaOperators = New SqlDataAdapter("SELECT * " & _
                                                        "FROM Operators", gsqlConnection)
                        gsqldaOperators.UpdateCommand = New SqlCommand("UPDATE Operators " & _
                                                                       "SET Name = @Name, Lozinka = @Lozinka, Dozvoli = @Dozvoli, Style = @Style, Shadow = @Shadow, " & _
                                                                       "HideDoors = @HideDoors, HideInputs = @HideInputs, HideOutputs = @HideOutputs, " & _
                                                                       "NoControlDoors = @NoControlDoors, NoControlOutputs = @NoControlOutputs, " & _
                                                                       "HideMaps = @HideMaps, AccessEventDetails = @AccessEventDetails " & _
                                                                       "WHERE RedBr = @RedBr", gsqlConnection)

                        gsqldaOperators.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 20, "Name")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@Lozinka", SqlDbType.NVarChar, 8, "Lozinka")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@Dozvoli", SqlDbType.VarBinary, 250, "Dozvoli")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@Style", SqlDbType.NVarChar, 250, "Style")
                        ' TinyInt with size 1 matches the single-byte Shadow value used in the
                        ' Access branch.
                        gsqldaOperators.UpdateCommand.Parameters.Add("@Shadow", SqlDbType.TinyInt, 1, "Shadow")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@HideDoors", SqlDbType.NVarChar, -1, "HideDoors")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@HideInputs", SqlDbType.NVarChar, -1, "HideInputs")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@HideOutputs", SqlDbType.NVarChar, -1, "HideOutputs")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@NoControlDoors", SqlDbType.NVarChar, -1, "NoControlDoors")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@NoControlOutputs", SqlDbType.NVarChar, -1, "NoControlOutputs")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@HideMaps", SqlDbType.NVarChar, -1, "HideMaps")
                        gsqldaOperators.UpdateCommand.Parameters.Add("@AccessEventDetails", SqlDbType.NVarChar, -1, "AccessEventDetails")
                        ' The key parameter is bound to the Original version, as in the other
                        ' commands, so edits to RedBr in memory do not redirect the update.
                        With gsqldaOperators.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                        gsqldaOperators.DeleteCommand = New SqlCommand("DELETE FROM Operators " & _
                                                                       "WHERE RedBr = @RedBr", gsqlConnection)

                        ' As with the Access delete, the Original version is the only one a
                        ' deleted row can supply.
                        With gsqldaOperators.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                        ' The batch inserts the row and then selects it by SCOPE_IDENTITY(), the
                        ' identity value produced by this insert in the current scope. A
                        ' SqlCommand's UpdatedRowSource defaults to Both, so the adapter copies
                        ' the returned row into the DataRow, and the new row takes the RedBr the
                        ' server generated.
                        gsqldaOperators.InsertCommand = New SqlCommand("INSERT INTO Operators " & _
                                                           "(Name, Lozinka, Dozvoli, HideDoors, " & _
                                                           "HideInputs, HideOutputs, NoControlDoors, " & _
                                                           "NoControlOutputs, HideMaps, AccessEventDetails) " & _
                                                           "VALUES " & _
                                                               "(@Name, @Lozinka, @Dozvoli, @HideDoors, " & _
                                                               "@HideInputs, @HideOutputs, " & _
                                                               "@NoControlDoors, @NoControlOutputs, @HideMaps, @AccessEventDetails); " & _
                                                           "SELECT * FROM Operators WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                        ' Same ten columns as the Access insert; here the names, not the order,
                        ' tie each parameter to the text.
                        gsqldaOperators.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 20, "Name")
                        gsqldaOperators.InsertCommand.Parameters.Add("@Lozinka", SqlDbType.NVarChar, 8, "Lozinka")
                        gsqldaOperators.InsertCommand.Parameters.Add("@Dozvoli", SqlDbType.VarBinary, 250, "Dozvoli")
                        gsqldaOperators.InsertCommand.Parameters.Add("@HideDoors", SqlDbType.NVarChar, -1, "HideDoors")
                        gsqldaOperators.InsertCommand.Parameters.Add("@HideInputs", SqlDbType.NVarChar, -1, "HideInputs")
                        gsqldaOperators.InsertCommand.Parameters.Add("@HideOutputs", SqlDbType.NVarChar, -1, "HideOutputs")
                        gsqldaOperators.InsertCommand.Parameters.Add("@NoControlDoors", SqlDbType.NVarChar, -1, "NoControlDoors")
                        gsqldaOperators.InsertCommand.Parameters.Add("@NoControlOutputs", SqlDbType.NVarChar, -1, "NoControlOutputs")
                        gsqldaOperators.InsertCommand.Parameters.Add("@HideMaps", SqlDbType.NVarChar, -1, "HideMaps")
                        gsqldaOperators.InsertCommand.Parameters.Add("@AccessEventDetails", SqlDbType.NVarChar, -1, "AccessEventDetails")

                End Select

                ' The table keeps its name from garrTableNames whichever Operators function filled
                ' it last.
                gdtOperators.TableName = garrTableNames(enumTableNames.Operators)
                ' A failed fill returns False before the primary key is applied.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtOperators, gaccdaOperators, gsqldaOperators) Then Exit Function
                ' The key must be valid on the rows just loaded, or the Catch reports the failure.
                gdtOperators.PrimaryKey = {gdtOperators.Columns("RedBr")}
                Return True

            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Loads only RedBr and HideCameras from Operators and sets only an UpdateCommand, so the
        ''' table is used to write HideCameras back to existing rows. It replaces whichever
        ''' Operators adapter an earlier function assigned, so a later Update through that global
        ''' sends only this single-column UPDATE.
        ''' </summary>
        Private Function fnSetdaOperators31to32() As Boolean

            Try

                Select Case gstrDBType
                    Case "Access"
                        gaccdaOperators = New OleDbDataAdapter("SELECT RedBr, HideCameras " & _
                                                               "FROM Operators", gaccConnection)
                        ' Two ? markers, HideCameras then RedBr, matched in that order by the Add
                        ' calls below.
                        gaccdaOperators.UpdateCommand = New OleDbCommand("UPDATE Operators " & _
                                                                          "SET HideCameras = ? " & _
                                                                          "WHERE RedBr = ?", gaccConnection)

                        ' HideCameras is unbounded text (-1), the same as the other Hide columns.
                        gaccdaOperators.UpdateCommand.Parameters.Add("@HideCameras", OleDbType.VarWChar, -1, "HideCameras")
                        With gaccdaOperators.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                    Case "SQL"
                        gsqldaOperators = New SqlDataAdapter("SELECT RedBr, HideCameras " & _
                                                            "FROM Operators", gsqlConnection)
                        ' Named parameters, with the same two columns as the Access branch.
                        gsqldaOperators.UpdateCommand = New SqlCommand("UPDATE Operators " & _
                                                                        "SET HideCameras = @HideCameras " & _
                                                                        "WHERE RedBr = @RedBr", gsqlConnection)

                        gsqldaOperators.UpdateCommand.Parameters.Add("@HideCameras", SqlDbType.NVarChar, -1, "HideCameras")
                        With gsqldaOperators.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                End Select

                gdtOperators.TableName = garrTableNames(enumTableNames.Operators)
                ' On a False result the key is not set and the function returns False.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtOperators, gaccdaOperators, gsqldaOperators) Then Exit Function
                ' Requires unique, non-null RedBr values in the rows just read.
                gdtOperators.PrimaryKey = {gdtOperators.Columns("RedBr")}
                Return True

            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Prepares Readers for writing the Camera column: it reads RedBr and Camera and sets an
        ''' update-only adapter keyed by the original RedBr. It returns True after the fill and the
        ''' key assignment succeed.
        ''' </summary>
        Private Function fnSetdaReaders32to33() As Boolean

            Try

                Select Case gstrDBType
                    Case "Access"
                        gaccdaReaders = New OleDbDataAdapter("SELECT RedBr, Camera " & _
                                                               "FROM Readers", gaccConnection)
                        ' Positional markers: Camera first, RedBr second.
                        gaccdaReaders.UpdateCommand = New OleDbCommand("UPDATE Readers " & _
                                                                          "SET Camera = ? " & _
                                                                          "WHERE RedBr = ?", gaccConnection)

                        ' Camera is a 4-byte integer on both backends: OleDbType.Integer here and
                        ' SqlDbType.Int in the SQL branch.
                        gaccdaReaders.UpdateCommand.Parameters.Add("@Camera", OleDbType.Integer, 4, "Camera")
                        ' Original version, so the WHERE follows the stored key rather than an
                        ' edited one.
                        With gaccdaReaders.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                    Case "SQL"
                        gsqldaReaders = New SqlDataAdapter("SELECT RedBr, Camera " & _
                                                            "FROM Readers", gsqlConnection)
                        ' Named parameters, so binding does not depend on order as it does in the
                        ' Access branch.
                        gsqldaReaders.UpdateCommand = New SqlCommand("UPDATE Readers " & _
                                                                        "SET Camera = @Camera " & _
                                                                        "WHERE RedBr = @RedBr", gsqlConnection)

                        gsqldaReaders.UpdateCommand.Parameters.Add("@Camera", SqlDbType.Int, 4, "Camera")
                        With gsqldaReaders.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                End Select

                gdtReaders.TableName = garrTableNames(enumTableNames.Readers)
                ' The fill goes into gdtReaders under the Readers name; a False result skips the
                ' key and returns False.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtReaders, gaccdaReaders, gsqldaReaders) Then Exit Function
                ' Throws into the Catch if the loaded RedBr values are duplicated or null.
                gdtReaders.PrimaryKey = {gdtReaders.Columns("RedBr")}
                Return True

            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Same pattern as the Readers function, applied to the Camera column of Doors: it reads
        ''' RedBr and Camera, sets an update-only adapter keyed by the original RedBr, then fills
        ''' and keys gdtDoors.
        ''' </summary>
        Private Function fnSetdaDoors33to34() As Boolean
            Try

                Select Case gstrDBType
                    Case "Access"
                        gaccdaDoors = New OleDbDataAdapter("SELECT RedBr, Camera " & _
                                                               "FROM Doors", gaccConnection)
                        ' Camera first, RedBr second, in the order the Add calls follow.
                        gaccdaDoors.UpdateCommand = New OleDbCommand("UPDATE Doors " & _
                                                                          "SET Camera = ? " & _
                                                                          "WHERE RedBr = ?", gaccConnection)

                        ' Int32 Camera values, matching SqlDbType.Int on the SQL side.
                        gaccdaDoors.UpdateCommand.Parameters.Add("@Camera", OleDbType.Integer, 4, "Camera")
                        With gaccdaDoors.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                    Case "SQL"
                        gsqldaDoors = New SqlDataAdapter("SELECT RedBr, Camera " & _
                                                            "FROM Doors", gsqlConnection)
                        ' Named parameters, so the Add order below is not tied to the text.
                        gsqldaDoors.UpdateCommand = New SqlCommand("UPDATE Doors " & _
                                                                        "SET Camera = @Camera " & _
                                                                        "WHERE RedBr = @RedBr", gsqlConnection)

                        gsqldaDoors.UpdateCommand.Parameters.Add("@Camera", SqlDbType.Int, 4, "Camera")
                        With gsqldaDoors.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With

                End Select

                gdtDoors.TableName = garrTableNames(enumTableNames.Doors)
                ' A False result from the fill skips the key and makes the function return False.
                If Not fnDatabaseFill_With_UTC_DateTime(gdtDoors, gaccdaDoors, gsqldaDoors) Then Exit Function
                ' Setting the key last means it applies to the rows just filled and fails if their
                ' RedBr values repeat or are null.
                gdtDoors.PrimaryKey = {gdtDoors.Columns("RedBr")}
                Return True

            Catch ex As Exception
                ' The entry is written under this function's name, and the caller receives False.
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
                Return False
            End Try

        End Function


#End Region


    End Class

End Namespace
