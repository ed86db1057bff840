' Builds and loads the in-memory tables for video systems, cameras and workgroups. Each function
' uses OleDb adapters for an Access database or SqlClient adapters for SQL Server, according to
' gstrDBType. Each follows the same path: create the adapter with a SELECT * query, attach
' hand-written update, delete and insert commands that map DataRow columns to parameters, fill the
' shared global DataTable under its configured name, then make RedBr its primary key. The commands
' keep the connection object held by the global at the moment they are built, so that connection
' must be assigned before these functions run. Failures are logged and reported as a False return
' instead of an exception.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common

Partial Module modDatabase

#Region "Tables"

#End Region 'Tables

#Region "Connections"

#End Region 'Connections

#Region "DataAdapters"

    ''' <summary>
    ''' Rebuilds the VideoSystems adapter for the active database type and reloads gdtVideoSystems.
    ''' It returns True on success and False after logging any exception, in which case the adapter
    ''' globals may already be partly replaced.
    ''' </summary>
    Friend Function fnSetdaVideoSystems() As Boolean
        Try
            ' Only the exact strings Access and SQL select a branch. Any other value rebuilds
            ' nothing, and the fill below then runs with whatever adapters the globals already
            ' hold.
            Select Case gstrDBType
                Case "Access"
                    ' The SELECT * query decides both which rows are loaded and which columns the
                    ' DataTable receives from the fill.
                    gaccdaVideoSystems = New OleDbDataAdapter("SELECT * FROM VideoSystems", gaccConnection)
                    ' OleDb binds ? markers by position, not by name, so the Parameters.Add calls
                    ' below must follow this statement's order: nine SET values, then RedBr last
                    ' for the WHERE clause. Brackets keep Access from reading Name as a reserved
                    ' word.
                    gaccdaVideoSystems.UpdateCommand = New OleDbCommand("UPDATE VideoSystems SET [Name] = ?, IP = ?, Port = ?, VLogin = ?, VPassword = ?, TimeZone = ?, SType = ?, LanguageX = ?, HTTPSPort = ? WHERE RedBr = ?",
                                                                        gaccConnection)
                    gaccdaVideoSystems.DeleteCommand = New OleDbCommand("DELETE FROM VideoSystems WHERE RedBr = ?",
                                                                        gaccConnection)
                    gaccdaVideoSystems.InsertCommand = New OleDbCommand("INSERT INTO VideoSystems ([Name], IP, Port, VLogin, VPassword, TimeZone, SType, LanguageX, HTTPSPort) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                                                        gaccConnection)
                    ' Each Add maps a parameter to a DataRow column by name, so during an update
                    ' the value is read from that column of the changed row. The size limits the
                    ' length sent, for example 30 characters for Name.
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@IP", OleDbType.VarWChar, 255, "IP")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@Port", OleDbType.Integer, 4, "Port")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@VLogin", OleDbType.VarWChar, 255, "VLogin")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@VPassword", OleDbType.VarWChar, 255, "VPassword")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@TimeZone", OleDbType.VarWChar, 100, "TimeZone")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@SType", OleDbType.Integer, 4, "SType")
                    ' UnsignedTinyInt carries a single byte, so LanguageX has to stay within 0 to
                    ' 255.
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@LanguageX", OleDbType.UnsignedTinyInt, 1, "LanguageX")
                    gaccdaVideoSystems.UpdateCommand.Parameters.Add("@HTTPSPort", OleDbType.Integer, 4, "HTTPSPort")

                    ' The key parameter reads the Original row version, so the WHERE clause
                    ' matches the row as it was loaded even if RedBr was edited in memory. With
                    ' the Current version, an edited key would target a different row or none.
                    With gaccdaVideoSystems.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' Delete also needs the Original version, because a deleted DataRow has no
                    ' Current values to read.
                    With gaccdaVideoSystems.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' Insert lists the same nine columns without RedBr, leaving the key to the
                    ' database. This Access statement returns no row, so the adapter cannot copy a
                    ' generated RedBr back into the DataRow from it.
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@IP", OleDbType.VarWChar, 255, "IP")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@Port", OleDbType.Integer, 4, "Port")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@VLogin", OleDbType.VarWChar, 255, "VLogin")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@VPassword", OleDbType.VarWChar, 255, "VPassword")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@TimeZone", OleDbType.VarWChar, 100, "TimeZone")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@SType", OleDbType.Integer, 4, "SType")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@LanguageX", OleDbType.UnsignedTinyInt, 1, "LanguageX")
                    gaccdaVideoSystems.InsertCommand.Parameters.Add("@HTTPSPort", OleDbType.Integer, 4, "HTTPSPort")

                    Exit Select

                Case "SQL"
                    gsqldaVideoSystems = New SqlDataAdapter("SELECT * FROM VideoSystems", gsqlConnection)
                    ' SqlClient binds by parameter name, so here the order of the Add calls does
                    ' not decide which value lands where, but every @ name in the statement still
                    ' has to be added.
                    gsqldaVideoSystems.UpdateCommand = New SqlCommand("UPDATE VideoSystems SET Name = @Name, IP = @IP, Port = @Port, VLogin = @VLogin, VPassword = @VPassword, TimeZone = @TimeZone, SType = @SType, LanguageX = @LanguageX, HTTPSPort = @HTTPSPort WHERE RedBr = @RedBr",
                                                                      gsqlConnection)
                    gsqldaVideoSystems.DeleteCommand = New SqlCommand("DELETE FROM VideoSystems WHERE RedBr = @RedBr",
                                                                      gsqlConnection)
                    ' The trailing SELECT returns the row just inserted, located through
                    ' SCOPE_IDENTITY(), the identity value created in this scope. The adapter uses
                    ' that result row to refresh the new DataRow, so it picks up the
                    ' server-assigned RedBr.
                    gsqldaVideoSystems.InsertCommand = New SqlCommand("INSERT INTO VideoSystems (Name, IP, Port, VLogin, VPassword, TimeZone, SType, LanguageX, HTTPSPort) VALUES (@Name, @IP, @Port, @VLogin, @VPassword, @TimeZone, @SType, @LanguageX, @HTTPSPort); SELECT * FROM VideoSystems WHERE (RedBr = SCOPE_IDENTITY())",
                                                                      gsqlConnection)
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@IP", SqlDbType.NVarChar, 255, "IP")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@Port", SqlDbType.Int, 4, "Port")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@VLogin", SqlDbType.NVarChar, 255, "VLogin")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@VPassword", SqlDbType.NVarChar, 255, "VPassword")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@TimeZone", SqlDbType.NVarChar, 100, "TimeZone")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@SType", SqlDbType.Int, 4, "SType")
                    ' SqlDbType.TinyInt is also one unsigned byte, keeping the same 0 to 255 range
                    ' as the Access branch.
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@LanguageX", SqlDbType.TinyInt, 1, "LanguageX")
                    gsqldaVideoSystems.UpdateCommand.Parameters.Add("@HTTPSPort", SqlDbType.Int, 4, "HTTPSPort")

                    ' As in the Access branch, the key uses the Original version so that edits to
                    ' RedBr do not redirect the update.
                    With gsqldaVideoSystems.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    With gsqldaVideoSystems.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@IP", SqlDbType.NVarChar, 255, "IP")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@Port", SqlDbType.Int, 4, "Port")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@VLogin", SqlDbType.NVarChar, 255, "VLogin")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@VPassword", SqlDbType.NVarChar, 255, "VPassword")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@TimeZone", SqlDbType.NVarChar, 100, "TimeZone")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@SType", SqlDbType.Int, 4, "SType")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@LanguageX", SqlDbType.TinyInt, 1, "LanguageX")
                    gsqldaVideoSystems.InsertCommand.Parameters.Add("@HTTPSPort", SqlDbType.Int, 4, "HTTPSPort")

                    Exit Select

            End Select

            ' The table name comes from the shared garrTableNames array, indexed by
            ' enumTableNames, rather than from the SQL text.
            gdtVideoSystems.TableName = garrTableNames(enumTableNames.VideoSystems)
            ' Both adapter globals are passed, but only the one for the active type was rebuilt
            ' above. The primary key line below relies on the fill leaving a RedBr column in the
            ' table.
            subDatabaseFill(gdtVideoSystems, gaccdaVideoSystems, gsqldaVideoSystems)
            ' Setting the key after the fill requires every loaded RedBr to be unique and
            ' non-null. A duplicate or missing value throws here, and the function then returns
            ' False. The key also makes Rows.Find by RedBr available on this table.
            gdtVideoSystems.PrimaryKey = New DataColumn() {gdtVideoSystems.Columns("RedBr")}

            Return True
        Catch ex As Exception
            ' The log line is the method name, then the literal text ", Exception: ,", then the
            ' exception message. The stack trace is not written.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as fnSetdaVideoSystems, for the Cameras table, which has three
    ''' editable columns besides RedBr.
    ''' </summary>
    Friend Function fnSetdaCameras() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaCameras = New OleDbDataAdapter("SELECT * FROM Cameras", gaccConnection)
                    ' Positional parameters again: Name, ID and VideoSystem in that order, then
                    ' RedBr for the WHERE clause. Adding them in any other order would shift every
                    ' value into the wrong column.
                    gaccdaCameras.UpdateCommand = New OleDbCommand("UPDATE Cameras SET [Name] = ?, ID = ?, VideoSystem = ? WHERE RedBr = ?",
                                                                   gaccConnection)
                    gaccdaCameras.DeleteCommand = New OleDbCommand("DELETE FROM Cameras WHERE RedBr = ?",
                                                                   gaccConnection)
                    gaccdaCameras.InsertCommand = New OleDbCommand("INSERT INTO Cameras ([Name], ID, VideoSystem) VALUES (?, ?, ?)",
                                                                   gaccConnection)
                    ' Here Name allows 255 characters, unlike the 30 used for VideoSystems. ID is
                    ' text of up to 100 characters, not a number, while VideoSystem below is a
                    ' 4-byte integer.
                    gaccdaCameras.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 255, "Name")
                    gaccdaCameras.UpdateCommand.Parameters.Add("@ID", OleDbType.VarWChar, 100, "ID")
                    gaccdaCameras.UpdateCommand.Parameters.Add("@VideoSystem", OleDbType.Integer, 4, "VideoSystem")

                    With gaccdaCameras.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    With gaccdaCameras.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gaccdaCameras.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 255, "Name")
                    gaccdaCameras.InsertCommand.Parameters.Add("@ID", OleDbType.VarWChar, 100, "ID")
                    gaccdaCameras.InsertCommand.Parameters.Add("@VideoSystem", OleDbType.Integer, 4, "VideoSystem")

                    Exit Select

                Case "SQL"
                    gsqldaCameras = New SqlDataAdapter("SELECT * FROM Cameras", gsqlConnection)
                    gsqldaCameras.UpdateCommand = New SqlCommand("UPDATE Cameras SET Name = @Name, ID = @ID, VideoSystem = @VideoSystem WHERE RedBr = @RedBr",
                                                                 gsqlConnection)
                    gsqldaCameras.DeleteCommand = New SqlCommand("DELETE FROM Cameras WHERE RedBr = @RedBr",
                                                                 gsqlConnection)
                    ' As for VideoSystems, the appended SELECT reads the new row back by
                    ' SCOPE_IDENTITY() so the DataRow receives its RedBr.
                    gsqldaCameras.InsertCommand = New SqlCommand("INSERT INTO Cameras (Name, ID, VideoSystem) VALUES (@Name, @ID, @VideoSystem); SELECT * FROM Cameras WHERE (RedBr = SCOPE_IDENTITY())",
                                                                 gsqlConnection)
                    gsqldaCameras.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 255, "Name")
                    gsqldaCameras.UpdateCommand.Parameters.Add("@ID", SqlDbType.NVarChar, 100, "ID")
                    gsqldaCameras.UpdateCommand.Parameters.Add("@VideoSystem", SqlDbType.Int, 4, "VideoSystem")

                    With gsqldaCameras.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    With gsqldaCameras.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaCameras.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 255, "Name")
                    gsqldaCameras.InsertCommand.Parameters.Add("@ID", SqlDbType.NVarChar, 100, "ID")
                    gsqldaCameras.InsertCommand.Parameters.Add("@VideoSystem", SqlDbType.Int, 4, "VideoSystem")

                    Exit Select
            End Select

            gdtCameras.TableName = garrTableNames(enumTableNames.Cameras)
            ' Cameras uses the same fill routine as VideoSystems, and any exception it raises is
            ' caught and logged below.
            subDatabaseFill(gdtCameras, gaccdaCameras, gsqldaCameras)
            gdtCameras.PrimaryKey = New DataColumn() {gdtCameras.Columns("RedBr")}

            Return True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the Workgroups adapter and reloads gdtWorkgroups. Unlike the other two functions,
    ''' it checks a fill routine's Boolean result and returns False when that fill reports failure,
    ''' without logging anything itself.
    ''' </summary>
    Friend Function fnSetdaWorkgroups() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaWorkgroups = New OleDbDataAdapter("SELECT * FROM Workgroups", gaccConnection)
                    ' Commands here are created and given their parameters one at a time. Each
                    ' command must exist before its Parameters.Add calls, but the order among the
                    ' three commands does not matter.
                    gaccdaWorkgroups.UpdateCommand = New OleDbCommand("UPDATE Workgroups SET [Name] = ?, ReadersIn = ?, ReadersOut = ?, TACodes = ? WHERE RedBr = ?",
                                                                      gaccConnection)
                    gaccdaWorkgroups.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaWorkgroups.UpdateCommand.Parameters.Add("@ReadersIn", OleDbType.VarWChar, -1, "ReadersIn")
                    gaccdaWorkgroups.UpdateCommand.Parameters.Add("@ReadersOut", OleDbType.VarWChar, -1, "ReadersOut")
                    ' TACodes is a Boolean, sent as a single flag.
                    gaccdaWorkgroups.UpdateCommand.Parameters.Add("@TACodes", OleDbType.Boolean, 1, "TACodes")

                    ' RedBr comes after the four SET values because its ? is the last marker in
                    ' the UPDATE statement.
                    With gaccdaWorkgroups.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gaccdaWorkgroups.DeleteCommand = New OleDbCommand("DELETE FROM Workgroups WHERE RedBr = ?",
                                                                      gaccConnection)

                    With gaccdaWorkgroups.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gaccdaWorkgroups.InsertCommand = New OleDbCommand("INSERT INTO Workgroups ([Name], ReadersIn, ReadersOut, TACodes) VALUES (?, ?, ?, ?)",
                                                                      gaccConnection)

                    gaccdaWorkgroups.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaWorkgroups.InsertCommand.Parameters.Add("@ReadersIn", OleDbType.VarWChar, -1, "ReadersIn")
                    gaccdaWorkgroups.InsertCommand.Parameters.Add("@ReadersOut", OleDbType.VarWChar, -1, "ReadersOut")
                    gaccdaWorkgroups.InsertCommand.Parameters.Add("@TACodes", OleDbType.Boolean, 1, "TACodes")

                    Exit Select

                Case "SQL"
                    gsqldaWorkgroups = New SqlDataAdapter("SELECT * FROM Workgroups", gsqlConnection)
                    gsqldaWorkgroups.UpdateCommand = New SqlCommand("UPDATE Workgroups SET Name = @Name, ReadersIn = @ReadersIn, ReadersOut = @ReadersOut, TACodes = @TACodes WHERE RedBr = @RedBr",
                                                                    gsqlConnection)
                    gsqldaWorkgroups.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    ' Size -1 on NVarChar declares nvarchar(max), so ReadersIn and ReadersOut are
                    ' sent without a length cap.
                    gsqldaWorkgroups.UpdateCommand.Parameters.Add("@ReadersIn", SqlDbType.NVarChar, -1, "ReadersIn")
                    gsqldaWorkgroups.UpdateCommand.Parameters.Add("@ReadersOut", SqlDbType.NVarChar, -1, "ReadersOut")
                    ' TACodes maps to Bit, the SQL Server counterpart of the Access Boolean used
                    ' above.
                    gsqldaWorkgroups.UpdateCommand.Parameters.Add("@TACodes", SqlDbType.Bit, 1, "TACodes")

                    With gsqldaWorkgroups.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaWorkgroups.DeleteCommand = New SqlCommand("DELETE FROM Workgroups WHERE RedBr = @RedBr",
                                                                    gsqlConnection)

                    With gsqldaWorkgroups.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The appended SELECT again returns the inserted row by SCOPE_IDENTITY(),
                    ' giving the new Workgroups DataRow its server-assigned RedBr.
                    gsqldaWorkgroups.InsertCommand = New SqlCommand("INSERT INTO Workgroups (Name, ReadersIn, ReadersOut, TACodes) VALUES (@Name, @ReadersIn, @ReadersOut, @TACodes); SELECT * FROM Workgroups WHERE (RedBr = SCOPE_IDENTITY())",
                                                                    gsqlConnection)
                    gsqldaWorkgroups.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaWorkgroups.InsertCommand.Parameters.Add("@ReadersIn", SqlDbType.NVarChar, -1, "ReadersIn")
                    gsqldaWorkgroups.InsertCommand.Parameters.Add("@ReadersOut", SqlDbType.NVarChar, -1, "ReadersOut")
                    gsqldaWorkgroups.InsertCommand.Parameters.Add("@TACodes", SqlDbType.Bit, 1, "TACodes")

            End Select

            gdtWorkgroups.TableName = garrTableNames(enumTableNames.Workgroups)
            ' This table uses a different fill routine from the other two, and its result is
            ' checked. On False the function returns at once, so the primary key is not set on
            ' gdtWorkgroups in that case.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtWorkgroups, gaccdaWorkgroups, gsqldaWorkgroups) Then
                Return False
            End If

            ' As with the other tables, a duplicate or null RedBr in the loaded rows makes this
            ' assignment throw, which the Catch turns into False.
            gdtWorkgroups.PrimaryKey = New DataColumn() {gdtWorkgroups.Columns("RedBr")}

            Return True

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

#End Region 'DataAdapters

End Module
