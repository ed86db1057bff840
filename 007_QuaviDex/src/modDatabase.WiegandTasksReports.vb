' Builds the data adapters for the Wiegand, Tasks and Reports tables and loads each table into its
' shared DataTable. Each function reads gstrDBType to choose between the OleDb (Access) and
' SqlClient (SQL) globals. It gives the chosen adapter a SELECT * plus parameterised UPDATE and
' INSERT commands, and a DELETE for Tasks and Reports. It then names the table, fills it through
' fnDatabaseFill_With_UTC_DateTime and makes RedBr its primary key. The commands capture whichever
' object gaccConnection or gsqlConnection holds when they are created, so the connection and DB
' type must be set before any call. Each function logs and returns False on an exception or a
' failed fill.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports QuaviDex.modFunkcii
Imports QuaviDex.modVarijabli
Imports QuaviDex.modConstants

Partial Module modDatabase


    ''' <summary>
    ''' Prepares the Wiegand adapter and table. No DeleteCommand is assigned, so this adapter
    ''' carries commands only for writing added and modified rows back.
    ''' </summary>
    Friend Function fnSetdaWiegand() As Boolean
        Try
            ' Only the exact strings "Access" and "SQL" build an adapter. Any other value skips
            ' both branches, and the fill below still runs with the adapter globals as they
            ' already were.
            Select Case gstrDBType
                Case Is = "Access"

                    gaccdaWiegand = New OleDbDataAdapter("SELECT * FROM Wiegand", gaccConnection)

                    ' OleDb binds ? placeholders by position and ignores the @ names, so the Add
                    ' calls below must keep the placeholder order: Name, Data, Fixed, then RedBr.
                    ' Brackets make Access read Name as a column identifier rather than a keyword.
                    gaccdaWiegand.UpdateCommand = New OleDbCommand("UPDATE Wiegand SET [Name] = ?, Data = ?, Fixed = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaWiegand.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    ' The last argument of each Add is the DataTable column the value is read from
                    ' when a row is written. Data gets size -1 instead of a fixed length like
                    ' Name's 30.
                    gaccdaWiegand.UpdateCommand.Parameters.Add("@Data", OleDbType.VarWChar, -1, "Data")
                    gaccdaWiegand.UpdateCommand.Parameters.Add("@Fixed", OleDbType.Boolean, 1, "Fixed")
                    ' The key is read from the Original row version. The UPDATE therefore finds
                    ' the database row by the RedBr it was loaded with, even if RedBr was edited
                    ' in the DataTable afterwards.
                    With gaccdaWiegand.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' Here RedBr is supplied from the DataTable row rather than left to the
                    ' database. The positional order RedBr, Name, Fixed, Data must match both the
                    ' column list and the Add calls.
                    gaccdaWiegand.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Wiegand (RedBr, [Name], Fixed, Data) VALUES (?, ?, ?, ?)", gaccConnection)
                    gaccdaWiegand.InsertCommand.Parameters.Add("@RedBr", OleDbType.Integer, 4, "RedBr")
                    gaccdaWiegand.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaWiegand.InsertCommand.Parameters.Add("@Fixed", OleDbType.Boolean, 1, "Fixed")
                    gaccdaWiegand.InsertCommand.Parameters.Add("@Data", OleDbType.VarWChar, -1, "Data")

                Case Is = "SQL"
                    gsqldaWiegand = New SqlClient.SqlDataAdapter("SELECT * FROM Wiegand", gsqlConnection)

                    ' SqlClient matches parameters by name, so the Add order is free, but each @
                    ' name must appear in the command text.
                    gsqldaWiegand.UpdateCommand = New SqlClient.SqlCommand("UPDATE Wiegand SET Name = @Name, Data = @Data, Fixed = @Fixed WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaWiegand.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    ' For SqlClient, size -1 on NVarChar means NVARCHAR(MAX), so Data is sent
                    ' without a fixed length limit.
                    gsqldaWiegand.UpdateCommand.Parameters.Add("@Data", SqlDbType.NVarChar, -1, "Data")
                    gsqldaWiegand.UpdateCommand.Parameters.Add("@Fixed", SqlDbType.Bit, 1, "Fixed")
                    With gsqldaWiegand.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The trailing SELECT runs in the same batch. With the command's default
                    ' UpdatedRowSource, the row it returns is copied back into the inserted
                    ' DataRow. It matches on SCOPE_IDENTITY(), the identity value produced by the
                    ' last insert in this scope.
                    gsqldaWiegand.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Wiegand (" & "RedBr, Name, Fixed, Data) VALUES " & "(@RedBr, @Name, @Fixed, @Data); SELECT * FROM Wiegand WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                    gsqldaWiegand.InsertCommand.Parameters.Add("@RedBr", SqlDbType.Int, 4, "RedBr")
                    gsqldaWiegand.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaWiegand.InsertCommand.Parameters.Add("@Fixed", SqlDbType.Bit, 1, "Fixed")
                    gsqldaWiegand.InsertCommand.Parameters.Add("@Data", SqlDbType.NVarChar, -1, "Data")

            End Select

            ' The table is named from garrTableNames at the enumTableNames.Wiegand slot before it
            ' is filled.
            gdtWiegand.TableName = garrTableNames(enumTableNames.Wiegand) 'Wiegand

            ' Both adapter globals are passed, but only one was assigned above for the current
            ' gstrDBType. A False result returns at once and leaves the primary key unset.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtWiegand, gaccdaWiegand, gsqldaWiegand) Then Return False

            ' The key is set after the fill, once RedBr exists as a column. Setting it enforces
            ' uniqueness and enables Rows.Find by RedBr. If duplicate RedBr values are already
            ' loaded, this line throws, and the Catch turns that into False.
            Dim PrimaryKeyColumn1() As DataColumn = {gdtWiegand.Columns("RedBr")}
            gdtWiegand.PrimaryKey = PrimaryKeyColumn1


        Catch ex As Exception
            ' Only the method name and the exception message reach the log. The caller sees a
            ' False result, not the exception.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try


        ' Reached only after the fill returned True and the primary key was assigned.
        Return True
    End Function

    ''' <summary>
    ''' Prepares the Tasks adapter with UPDATE, DELETE and INSERT commands, so added, modified and
    ''' deleted rows can all be written back. It then loads gdtTasks and keys it by RedBr.
    ''' </summary>
    Friend Function fnSetdaTasks() As Boolean

        Try
            Select Case gstrDBType
                Case Is = "Access"
                    gaccdaTasks = New OleDbDataAdapter("SELECT * FROM Tasks", gaccConnection)

                    ' The text has twelve SET placeholders followed by the WHERE key. The thirteen
                    ' Add calls below must follow exactly this order, because OleDb binds by
                    ' position.
                    gaccdaTasks.UpdateCommand = New OleDbCommand("UPDATE Tasks SET [Name] = ?, Tip = ?, EnableTask = ?, Repeat = ?, Saat = ?, DenVoNedela = ?, DenVoMesec = ?, Informacii = ?, LastPerformed = ?, [Report] = ?, FileType = ?, Jazik = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 40, "Name")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Tip", OleDbType.Integer, 4, "Tip")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@EnableTask", OleDbType.Boolean, 1, "EnableTask")
                    ' Repeat, Saat, DenVoNedela, DenVoMesec and FileType are sent as unsigned
                    ' one-byte values, so each must fit 0 to 255.
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Repeat", OleDbType.UnsignedTinyInt, 1, "Repeat")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Saat", OleDbType.UnsignedTinyInt, 1, "Saat")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@DenVoNedela", OleDbType.UnsignedTinyInt, 1, "DenVoNedela")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@DenVoMesec", OleDbType.UnsignedTinyInt, 1, "DenVoMesec")

                    gaccdaTasks.UpdateCommand.Parameters.Add("@Informacii", OleDbType.VarWChar, -1, "Informacii")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@LastPerformed", OleDbType.Date, 8, "LastPerformed")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Report", OleDbType.Integer, 4, "Report")
                    gaccdaTasks.UpdateCommand.Parameters.Add("@FileType", OleDbType.UnsignedTinyInt, 1, "FileType")

                    ' Jazik, unlike the other one-byte fields on this path, is sent as a signed
                    ' byte, -128 to 127.
                    gaccdaTasks.UpdateCommand.Parameters.Add("@Jazik", OleDbType.TinyInt, 1, "Jazik")
                    With gaccdaTasks.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With



                    ' A deleted DataRow has no Current version, so the key must come from Original
                    ' for the DELETE to locate its row.
                    gaccdaTasks.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Tasks WHERE RedBr = ?", gaccConnection)
                    With gaccdaTasks.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' RedBr is left out of the column list, so the database supplies it. The
                    ' twelve Add calls must repeat this column order. This command returns no row,
                    ' so the new RedBr is not copied back into the DataRow by the insert itself.
                    gaccdaTasks.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Tasks ([Name], Tip, EnableTask, Repeat, Saat, DenVoNedela, DenVoMesec, Informacii, LastPerformed, [Report], FileType, Jazik) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    gaccdaTasks.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 40, "Name")
                    gaccdaTasks.InsertCommand.Parameters.Add("@Tip", OleDbType.Integer, 4, "Tip")
                    gaccdaTasks.InsertCommand.Parameters.Add("@EnableTask", OleDbType.Boolean, 1, "EnableTask")
                    gaccdaTasks.InsertCommand.Parameters.Add("@Repeat", OleDbType.UnsignedTinyInt, 1, "Repeat")
                    gaccdaTasks.InsertCommand.Parameters.Add("@Saat", OleDbType.UnsignedTinyInt, 1, "Saat")
                    gaccdaTasks.InsertCommand.Parameters.Add("@DenVoNedela", OleDbType.UnsignedTinyInt, 1, "DenVoNedela")
                    gaccdaTasks.InsertCommand.Parameters.Add("@DenVoMesec", OleDbType.UnsignedTinyInt, 1, "DenVoMesec")

                    gaccdaTasks.InsertCommand.Parameters.Add("@Informacii", OleDbType.VarWChar, -1, "Informacii")
                    gaccdaTasks.InsertCommand.Parameters.Add("@LastPerformed", OleDbType.Date, 8, "LastPerformed")
                    gaccdaTasks.InsertCommand.Parameters.Add("@Report", OleDbType.Integer, 4, "Report")
                    gaccdaTasks.InsertCommand.Parameters.Add("@FileType", OleDbType.UnsignedTinyInt, 1, "FileType")

                    gaccdaTasks.InsertCommand.Parameters.Add("@Jazik", OleDbType.TinyInt, 1, "Jazik")


                Case Is = "SQL"
                    gsqldaTasks = New SqlClient.SqlDataAdapter("SELECT * FROM Tasks", gsqlConnection)

                    gsqldaTasks.UpdateCommand = New SqlClient.SqlCommand("UPDATE Tasks SET Name = @Name, Tip = @Tip, EnableTask = @EnableTask, Repeat = @Repeat, Saat = @Saat, DenVoNedela = @DenVoNedela, DenVoMesec = @DenVoMesec,Informacii = @Informacii, LastPerformed = @LastPerformed, Report = @Report, FileType = @FileType, Jazik = @Jazik WHERE RedBr = @RedBr", gsqlConnection)

                    gsqldaTasks.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 40, "Name")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Tip", SqlDbType.Int, 4, "Tip")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@EnableTask", SqlDbType.Bit, 1, "EnableTask")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Repeat", SqlDbType.TinyInt, 1, "Repeat")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Saat", SqlDbType.TinyInt, 1, "Saat")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@DenVoNedela", SqlDbType.TinyInt, 1, "DenVoNedela")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@DenVoMesec", SqlDbType.TinyInt, 1, "DenVoMesec")
                    ' Informacii again uses -1, which SqlClient sends as NVARCHAR(MAX).
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Informacii", SqlDbType.NVarChar, -1, "Informacii")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@LastPerformed", SqlDbType.DateTime, 8, "LastPerformed")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Report", SqlDbType.Int, 4, "Report")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@FileType", SqlDbType.TinyInt, 1, "FileType")
                    gsqldaTasks.UpdateCommand.Parameters.Add("@Jazik", SqlDbType.TinyInt, 1, "Jazik")
                    ' As on the Access path, the WHERE key uses the Original version, so a RedBr
                    ' edited locally still updates the row it was loaded from.
                    With gsqldaTasks.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With


                    ' The DELETE also needs the Original version, since a deleted row exposes no
                    ' Current values.
                    gsqldaTasks.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Tasks WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaTasks.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With


                    ' RedBr is omitted so the server generates it. The batched SELECT fetches the
                    ' new row by SCOPE_IDENTITY(), and the adapter copies its values, including
                    ' the generated RedBr, into the new DataRow. This keeps the key the DataTable
                    ' uses in line with the database.
                    gsqldaTasks.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Tasks (Name, Tip, EnableTask, Repeat, Saat, DenVoNedela, DenVoMesec,Informacii, LastPerformed, Report, FileType, Jazik) VALUES (@Name, @Tip, @EnableTask, @Repeat, @Saat, @DenVoNedela, @DenVoMesec,@Informacii, @LastPerformed, @Report, @FileType, @Jazik); SELECT * FROM Tasks WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                    gsqldaTasks.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 40, "Name")
                    gsqldaTasks.InsertCommand.Parameters.Add("@Tip", SqlDbType.Int, 4, "Tip")
                    gsqldaTasks.InsertCommand.Parameters.Add("@EnableTask", SqlDbType.Bit, 1, "EnableTask")
                    gsqldaTasks.InsertCommand.Parameters.Add("@Repeat", SqlDbType.TinyInt, 1, "Repeat")
                    gsqldaTasks.InsertCommand.Parameters.Add("@Saat", SqlDbType.TinyInt, 1, "Saat")
                    gsqldaTasks.InsertCommand.Parameters.Add("@DenVoNedela", SqlDbType.TinyInt, 1, "DenVoNedela")
                    gsqldaTasks.InsertCommand.Parameters.Add("@DenVoMesec", SqlDbType.TinyInt, 1, "DenVoMesec")

                    gsqldaTasks.InsertCommand.Parameters.Add("@Informacii", SqlDbType.NVarChar, -1, "Informacii")
                    gsqldaTasks.InsertCommand.Parameters.Add("@LastPerformed", SqlDbType.DateTime, 8, "LastPerformed")
                    gsqldaTasks.InsertCommand.Parameters.Add("@Report", SqlDbType.Int, 4, "Report")
                    gsqldaTasks.InsertCommand.Parameters.Add("@FileType", SqlDbType.TinyInt, 1, "FileType")

                    gsqldaTasks.InsertCommand.Parameters.Add("@Jazik", SqlDbType.TinyInt, 1, "Jazik")

            End Select

            ' The name comes from garrTableNames at the enumTableNames.Tasks slot and is set
            ' before the fill.
            gdtTasks.TableName = garrTableNames(enumTableNames.Tasks) 'Tasks

            ' A failed fill returns False before the primary key is touched.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtTasks, gaccdaTasks, gsqldaTasks) Then Return False

            ' Keying on RedBr after the fill enforces one row per RedBr. Duplicates already loaded
            ' make this throw into the Catch below.
            Dim PrimaryKeyColumn1() As DataColumn = {gdtTasks.Columns("RedBr")}
            gdtTasks.PrimaryKey = PrimaryKeyColumn1

        Catch ex As Exception
            ' The log line carries the method name and message only, and the caller receives
            ' False.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Prepares the Reports adapter with UPDATE, DELETE and INSERT commands, then loads gdtReports
    ''' and keys it by RedBr, following the same steps as the Tasks function.
    ''' </summary>
    Friend Function fnSetdaReports() As Boolean


        Try
            Select Case gstrDBType
                Case Is = "Access"
                    gaccdaReports = New OleDbDataAdapter("SELECT * FROM Reports", gaccConnection)

                    ' The text has three SET placeholders and then the key. The Add order Name,
                    ' Podatoci, Tip, RedBr must match them, since OleDb binds by position.
                    gaccdaReports.UpdateCommand = New OleDbCommand("UPDATE Reports SET [Name] = ?, Podatoci = ?, Tip = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaReports.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaReports.UpdateCommand.Parameters.Add("@Podatoci", OleDbType.VarWChar, -1, "Podatoci")
                    ' Tip here is an unsigned byte, 0 to 255, whereas Tasks sends its Tip as a
                    ' four-byte integer.
                    gaccdaReports.UpdateCommand.Parameters.Add("@Tip", OleDbType.UnsignedTinyInt, 1, "Tip")
                    With gaccdaReports.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The DELETE reads RedBr from the Original version because a deleted row has
                    ' no Current values.
                    gaccdaReports.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Reports WHERE RedBr = ?", gaccConnection)

                    With gaccdaReports.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With


                    ' The same positional rule applies to the insert. RedBr is left for the
                    ' database to supply, and no row comes back to refresh the DataRow.
                    gaccdaReports.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Reports ([Name], Podatoci, Tip) VALUES (?, ?, ?)", gaccConnection)
                    gaccdaReports.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaReports.InsertCommand.Parameters.Add("@Podatoci", OleDbType.VarWChar, -1, "Podatoci")
                    gaccdaReports.InsertCommand.Parameters.Add("@Tip", OleDbType.UnsignedTinyInt, 1, "Tip")

                Case Is = "SQL"

                    gsqldaReports = New SqlClient.SqlDataAdapter("SELECT * FROM Reports", gsqlConnection)

                    ' Parameters are matched by name on this path. Each @ name in the text needs a
                    ' matching Add.
                    gsqldaReports.UpdateCommand = New SqlClient.SqlCommand("UPDATE Reports SET Name = @Name, Podatoci = @Podatoci, Tip = @Tip WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaReports.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaReports.UpdateCommand.Parameters.Add("@Podatoci", SqlDbType.NVarChar, -1, "Podatoci")
                    gsqldaReports.UpdateCommand.Parameters.Add("@Tip", SqlDbType.TinyInt, 1, "Tip")
                    ' The key uses the Original version, so the UPDATE targets the row as it was
                    ' loaded.
                    With gsqldaReports.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaReports.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Reports WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaReports.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With


                    ' The concatenation yields one INSERT followed by a SELECT of the new row by
                    ' SCOPE_IDENTITY(). The generated RedBr is thereby returned into the DataRow.
                    gsqldaReports.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Reports (Name, Podatoci, Tip" & ") VALUES (@Name, @Podatoci, @Tip); SELECT * FROM Reports WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)


                    gsqldaReports.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaReports.InsertCommand.Parameters.Add("@Podatoci", SqlDbType.NVarChar, -1, "Podatoci")
                    gsqldaReports.InsertCommand.Parameters.Add("@Tip", SqlDbType.TinyInt, 1, "Tip")


            End Select

            ' The name is taken from garrTableNames at the enumTableNames.Reports slot before the
            ' fill.
            gdtReports.TableName = garrTableNames(enumTableNames.Reports) 'Reports

            ' On a failed fill the function returns False and the table is left without a primary
            ' key.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtReports, gaccdaReports, gsqldaReports) Then Return False

            ' The key is set only after the fill has created the RedBr column. Duplicate RedBr
            ' values make this throw, and the Catch reports it as False.
            Dim PrimaryKeyColumn1() As DataColumn = {gdtReports.Columns("RedBr")}
            gdtReports.PrimaryKey = PrimaryKeyColumn1

        Catch ex As Exception
            ' The exception is logged with the method name and message, then reported to the
            ' caller as False.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try

        ' Returns True once the fill and primary key assignment have both completed.
        Return True

    End Function

End Module
