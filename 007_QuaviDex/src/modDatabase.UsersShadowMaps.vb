' Builds the ADO.NET data adapters and their parameterised commands for three tables, UsersShadow,
' Maps and MapDetails, against either an OleDb (Access) connection or a SqlClient (SQL Server)
' connection, chosen by gstrDBType. Each function stores its adapter in a module-level variable
' and names the matching global DataTable. For Maps and MapDetails it also fills that table
' through subDatabaseFill and makes RedBr its primary key. In every command the text, the
' parameter list and the source columns must agree, so changing a column means editing both
' provider branches. Each function reports failure by logging and returning False instead of
' throwing.
Partial Module modDatabase

    ''' <summary>
    ''' Sets up gaccdaUsersShadow or gsqldaUsersShadow with a SELECT and an UPDATE only. Calling
    ''' Update on gdtUsersShadow can therefore write back modified rows but not added or deleted
    ''' ones, because ADO.NET needs an InsertCommand or DeleteCommand for those. Unlike the two map
    ''' functions, it neither fills gdtUsersShadow nor gives it a primary key. It returns True on
    ''' success, and also when gstrDBType matches neither branch, in which case no adapter is built.
    ''' </summary>
    Friend Function fnSetdaUsersShadow() As Boolean
        Try
            Dim strParamName As String

            ' Only the exact strings "Access" and "SQL" select a branch. Any other value skips
            ' adapter setup but still goes on to naming the table and returning True.
            Select Case gstrDBType
                Case "Access"
                    ' The filter limits what this adapter loads to rows whose LastChange is below
                    ' 100, so a later Update through it can only touch rows that passed this
                    ' filter.
                    gaccdaUsersShadow = New OleDb.OleDbDataAdapter("SELECT * FROM UsersShadow WHERE LastChange < 100", gaccConnection)

                    ' OleDb binds ? placeholders by position, not by name, so the Parameters.Add
                    ' calls below must follow the order of the columns in this SET list and then
                    ' the WHERE key; the @ names are labels only. [Name] is bracketed because Name
                    ' is a reserved word in Access SQL.
                    gaccdaUsersShadow.UpdateCommand = New OleDb.OleDbCommand("UPDATE UsersShadow SET RedBr = ?, [Name] = ?, AccessLevel = ?, Start = ?, Stop = ?, APB = ?, Foto = ?, FO = ?, Department = ?, Workgroup = ?, FCard = ?, LastArea = ?, EventTime = ?, ID = ?,  Key_Code = ?, F0 = ?, Q0 = ?, F1 = ?, Q1 = ?, F2 = ?, Q2 = ?, F3 = ?, Q3 = ?, F4 = ?, Q4 = ?, F5 = ?, Q5 = ?, F6 = ?, Q6 = ?, F7 = ?, Q7 = ?, F8 = ?, Q8 = ?, F9 = ?, Q9 = ?, Detail1 = ?, Detail2 = ?, Detail3 = ?, Detail4 = ?, Detail5 = ?, Detail6 = ?, Detail7 = ?, Detail8 = ?, Detail9 = ?, Detail10 = ?, Detail11 = ?, Detail12 = ?, Detail13 = ?, Detail14 = ?, Detail15 = ?, Detail16 = ?, Detail17 = ?, Detail18 = ?, LastChange = ?, ID1 = ?, ID2 = ?, ID3 = ? WHERE UniqueRedBr = ?", gaccConnection)
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer, 4, "RedBr")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Name", OleDb.OleDbType.VarWChar, 40, "Name")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@AccessLevel", OleDb.OleDbType.Integer, 4, "AccessLevel")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Start", OleDb.OleDbType.DBDate, 8, "Start")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Stop", OleDb.OleDbType.DBDate, 8, "Stop")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@APB", OleDb.OleDbType.Boolean, 1, "APB")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Foto", OleDb.OleDbType.VarBinary, -1, "Foto")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@FO", OleDb.OleDbType.VarWChar, -1, "FO")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Department", OleDb.OleDbType.Integer, 4, "Department")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Workgroup", OleDb.OleDbType.Integer, 4, "Workgroup")
                    ' FCard, like Q0 to Q9, is an unsigned tiny integer here and a TinyInt on SQL
                    ' Server; both hold 0 to 255.
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@FCard", OleDb.OleDbType.UnsignedTinyInt, 1, "FCard")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@LastArea", OleDb.OleDbType.Integer, 4, "LastArea")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@EventTime", OleDb.OleDbType.Date, 8, "EventTime")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.UnsignedInt, 8, "ID")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Key_Code", OleDb.OleDbType.Integer, 4, "Key_Code")
                    ' The Access text interleaves the pairs (F0, Q0, F1, Q1 ... F9, Q9), so a
                    ' single loop adds F and then Q for each index. For intIndex = 2, @F2 and @Q2
                    ' become the 20th and 21st parameters, after the 15 fixed ones and the four
                    ' from indexes 0 and 1, matching the 20th and 21st placeholders. Adding all F
                    ' parameters before all Q parameters would misbind every value after F0.
                    For intIndex As Integer = 0 To 9
                        strParamName = intIndex.ToString
                        gaccdaUsersShadow.UpdateCommand.Parameters.Add("@F" & strParamName, OleDb.OleDbType.VarBinary, -1, "F" & strParamName)
                        gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Q" & strParamName, OleDb.OleDbType.UnsignedTinyInt, 1, "Q" & strParamName)
                    Next
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail1", OleDb.OleDbType.VarWChar, 30, "Detail1")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail2", OleDb.OleDbType.VarWChar, 30, "Detail2")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail3", OleDb.OleDbType.VarWChar, 50, "Detail3")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail4", OleDb.OleDbType.VarWChar, 30, "Detail4")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail5", OleDb.OleDbType.VarWChar, 30, "Detail5")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail6", OleDb.OleDbType.VarWChar, 30, "Detail6")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail7", OleDb.OleDbType.VarWChar, 250, "Detail7")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail8", OleDb.OleDbType.VarWChar, 10, "Detail8")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail9", OleDb.OleDbType.VarWChar, 50, "Detail9")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail10", OleDb.OleDbType.VarWChar, 30, "Detail10")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail11", OleDb.OleDbType.VarWChar, 30, "Detail11")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail12", OleDb.OleDbType.VarWChar, 250, "Detail12")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail13", OleDb.OleDbType.VarWChar, 50, "Detail13")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail14", OleDb.OleDbType.VarWChar, 50, "Detail14")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail15", OleDb.OleDbType.VarWChar, 50, "Detail15")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail16", OleDb.OleDbType.VarWChar, 50, "Detail16")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail17", OleDb.OleDbType.VarWChar, 50, "Detail17")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@Detail18", OleDb.OleDbType.VarWChar, 30, "Detail18")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@LastChange", OleDb.OleDbType.Double, 8, "LastChange")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@ID1", OleDb.OleDbType.UnsignedInt, 8, "ID1")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@ID2", OleDb.OleDbType.UnsignedInt, 8, "ID2")
                    gaccdaUsersShadow.UpdateCommand.Parameters.Add("@ID3", OleDb.OleDbType.UnsignedInt, 8, "ID3")
                    ' The key parameter is added without a size, and its SourceColumn is set
                    ' afterwards so that SourceVersion can also be changed on the returned
                    ' parameter object.
                    Dim param As OleDb.OleDbParameter = gaccdaUsersShadow.UpdateCommand.Parameters.Add("@UniqueRedBr", OleDb.OleDbType.Integer)
                    param.SourceColumn = "UniqueRedBr"
                    ' Original makes the WHERE use UniqueRedBr as it was when loaded, so a row
                    ' whose UniqueRedBr was edited in memory still updates its own database row.
                    ' With the default Current version, the edited value would match a different
                    ' row or none.
                    param.SourceVersion = DataRowVersion.Original

                Case "SQL"
                    ' Same LastChange filter as the Access branch, so both providers load the same
                    ' subset of rows.
                    gsqldaUsersShadow = New SqlClient.SqlDataAdapter("SELECT * FROM UsersShadow WHERE LastChange < 100", gsqlConnection)

                    ' SqlClient binds parameters by name, so the @ names added below must match
                    ' the placeholders in this text, but the order of the Add calls does not
                    ' matter. This text lists F0 to F9 before Q0 to Q9, unlike the Access text.
                    gsqldaUsersShadow.UpdateCommand = New SqlClient.SqlCommand("UPDATE UsersShadow SET RedBr = @RedBr, Name = @Name, AccessLevel = @AccessLevel, Start = @Start, Stop = @Stop, APB = @APB, Foto = @Foto, FO = @FO, Department = @Department, Workgroup = @Workgroup, FCard = @FCard, LastArea = @LastArea, EventTime = @EventTime, ID = @ID, Key_Code = @Key_Code, F0 = @F0, F1 = @F1, F2 = @F2, F3 = @F3, F4 = @F4, F5 = @F5, F6 = @F6, F7 = @F7, F8 = @F8, F9 = @F9, Q0 = @Q0, Q1 = @Q1, Q2 = @Q2, Q3 = @Q3, Q4 = @Q4, Q5 = @Q5, Q6 = @Q6, Q7 = @Q7, Q8 = @Q8, Q9 = @Q9, Detail1 = @Detail1, Detail2 = @Detail2, Detail3 = @Detail3, Detail4 = @Detail4, Detail5 = @Detail5, Detail6 = @Detail6, Detail7 = @Detail7, Detail8 = @Detail8, Detail9 = @Detail9, Detail10 = @Detail10, Detail11 = @Detail11, Detail12 = @Detail12, Detail13 = @Detail13, Detail14 = @Detail14, Detail15 = @Detail15, Detail16 = @Detail16, Detail17 = @Detail17, Detail18 = @Detail18, LastChange = @LastChange, ID1 = @ID1, ID2 = @ID2, ID3 = @ID3 WHERE UniqueRedBr = @UniqueRedBr", gsqlConnection)
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int, 4, "RedBr")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 40, "Name")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@AccessLevel", SqlDbType.Int, 4, "AccessLevel")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Start", SqlDbType.DateTime, 8, "Start")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Stop", SqlDbType.DateTime, 8, "Stop")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@APB", SqlDbType.Bit, 1, "APB")
                    ' On SqlClient a size of -1 marks a binary or text parameter as MAX length, so
                    ' Foto, FO and F0 to F9 are not held to a fixed length.
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Foto", SqlDbType.VarBinary, -1, "Foto")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@FO", SqlDbType.NVarChar, -1, "FO")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Department", SqlDbType.Int, 4, "Department")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Workgroup", SqlDbType.Int, 4, "Workgroup")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@FCard", SqlDbType.TinyInt, 1, "FCard")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@LastArea", SqlDbType.Int, 4, "LastArea")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@EventTime", SqlDbType.DateTime, 8, "EventTime")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@ID", SqlDbType.BigInt, 8, "ID")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Key_Code", SqlDbType.Int, 4, "Key_Code")
                    ' Two separate loops follow the text's grouping of all F columns before all Q
                    ' columns, although named binding would accept any order.
                    For intIndex As Integer = 0 To 9
                        strParamName = intIndex.ToString
                        gsqldaUsersShadow.UpdateCommand.Parameters.Add("@F" & strParamName, SqlDbType.VarBinary, -1, "F" & strParamName)
                    Next
                    For intIndex As Integer = 0 To 9
                        strParamName = intIndex.ToString
                        gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Q" & strParamName, SqlDbType.TinyInt, 1, "Q" & strParamName)
                    Next
                    ' These text lengths repeat the Access branch (Detail7 and Detail12 at 250,
                    ' Detail8 at 10, the rest at 30 or 50). When a column's width changes, both
                    ' branches need the same edit.
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail1", SqlDbType.NVarChar, 30, "Detail1")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail2", SqlDbType.NVarChar, 30, "Detail2")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail3", SqlDbType.NVarChar, 50, "Detail3")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail4", SqlDbType.NVarChar, 30, "Detail4")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail5", SqlDbType.NVarChar, 30, "Detail5")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail6", SqlDbType.NVarChar, 30, "Detail6")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail7", SqlDbType.NVarChar, 250, "Detail7")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail8", SqlDbType.NVarChar, 10, "Detail8")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail9", SqlDbType.NVarChar, 50, "Detail9")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail10", SqlDbType.NVarChar, 30, "Detail10")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail11", SqlDbType.NVarChar, 30, "Detail11")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail12", SqlDbType.NVarChar, 250, "Detail12")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail13", SqlDbType.NVarChar, 50, "Detail13")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail14", SqlDbType.NVarChar, 50, "Detail14")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail15", SqlDbType.NVarChar, 50, "Detail15")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail16", SqlDbType.NVarChar, 50, "Detail16")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail17", SqlDbType.NVarChar, 50, "Detail17")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@Detail18", SqlDbType.NVarChar, 30, "Detail18")
                    ' LastChange is a Float here and a Double on Access; both are 8-byte floating
                    ' point, and this is the column the SELECT filter compares with 100.
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@LastChange", SqlDbType.Float, 8, "LastChange")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@ID1", SqlDbType.BigInt, 8, "ID1")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@ID2", SqlDbType.BigInt, 8, "ID2")
                    gsqldaUsersShadow.UpdateCommand.Parameters.Add("@ID3", SqlDbType.BigInt, 8, "ID3")
                    ' The key appears only in the WHERE clause, never in SET, so UniqueRedBr
                    ' itself cannot be changed through this command.
                    Dim param As SqlClient.SqlParameter = gsqldaUsersShadow.UpdateCommand.Parameters.Add("@UniqueRedBr", SqlDbType.Int)
                    param.SourceColumn = "UniqueRedBr"
                    param.SourceVersion = DataRowVersion.Original
            End Select

            'DataTable instanca UsersShadow
            gdtUsersShadow.TableName = "UsersShadow"

            ' Reached after either branch or after neither; an exception while building the
            ' commands is the only way this function returns False.
            Return True
        Catch ex As Exception
            ' Logs the current method's name and the exception message, then returns False.
            ' Adapter and command objects assigned before the failure stay in the globals.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds read-write adapters for Maps with select, update, delete and insert commands, then
    ''' fills gdtMaps and keys it by RedBr. Callers learn of a failure only from the False result
    ''' and the log line.
    ''' </summary>
    Friend Function fnSetdaMaps() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaMaps = New OleDb.OleDbDataAdapter("SELECT * FROM Maps", gaccConnection)

                    ' Positional binding again: @Name, @MapImage and then @RedBr must be added in
                    ' this order, matching the two SET columns and then the WHERE key.
                    gaccdaMaps.UpdateCommand = New OleDb.OleDbCommand("UPDATE Maps SET [Name] = ?, MapImage = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaMaps.UpdateCommand.Parameters.Add("@Name", OleDb.OleDbType.VarWChar, 50, "Name")
                    gaccdaMaps.UpdateCommand.Parameters.Add("@MapImage", OleDb.OleDbType.VarBinary, -1, "MapImage")
                    Dim param As OleDb.OleDbParameter = gaccdaMaps.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                    param.SourceColumn = "RedBr"
                    param.SourceVersion = DataRowVersion.Original

                    ' The delete finds the row by its original RedBr, which is the only version a
                    ' deleted DataRow still exposes, because a deleted row has no Current version.
                    gaccdaMaps.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Maps WHERE RedBr = ?", gaccConnection)
                    Dim param1 As OleDb.OleDbParameter = gaccdaMaps.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                    param1.SourceColumn = "RedBr"
                    param1.SourceVersion = DataRowVersion.Original

                    ' The Access insert sends only Name and MapImage, leaving RedBr to the
                    ' database. No follow-up query reads the generated value back into the
                    ' DataRow.
                    gaccdaMaps.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Maps ([Name], MapImage) VALUES (?, ?)", gaccConnection)
                    gaccdaMaps.InsertCommand.Parameters.Add("@Name", OleDb.OleDbType.VarWChar, 50, "Name")
                    gaccdaMaps.InsertCommand.Parameters.Add("@MapImage", OleDb.OleDbType.VarBinary, -1, "MapImage")

                Case "SQL"
                    gsqldaMaps = New SqlClient.SqlDataAdapter("SELECT * FROM Maps", gsqlConnection)

                    gsqldaMaps.UpdateCommand = New SqlClient.SqlCommand("UPDATE Maps SET Name = @Name, MapImage = @MapImage WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaMaps.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 50, "Name")
                    gsqldaMaps.UpdateCommand.Parameters.Add("@MapImage", SqlDbType.VarBinary, -1, "MapImage")
                    Dim param As SqlClient.SqlParameter = gsqldaMaps.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    param.SourceColumn = "RedBr"
                    param.SourceVersion = DataRowVersion.Original

                    gsqldaMaps.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Maps WHERE RedBr = @RedBr", gsqlConnection)
                    Dim param1 As SqlClient.SqlParameter = gsqldaMaps.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    param1.SourceColumn = "RedBr"
                    param1.SourceVersion = DataRowVersion.Original

                    ' The trailing SELECT returns the row just inserted, found through
                    ' SCOPE_IDENTITY(), the identity value created in this scope. With the
                    ' command's default UpdatedRowSource of Both, the adapter copies that row back
                    ' into the DataRow, so the new RedBr appears in gdtMaps after Update.
                    gsqldaMaps.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Maps (Name, MapImage) VALUES (@Name, @MapImage); SELECT * FROM Maps WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaMaps.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 50, "Name")
                    gsqldaMaps.InsertCommand.Parameters.Add("@MapImage", SqlDbType.VarBinary, -1, "MapImage")
            End Select

            ' The table name comes from the shared garrTableNames array indexed by enumTableNames,
            ' whereas UsersShadow uses a literal name.
            gdtMaps.TableName = garrTableNames(enumTableNames.Maps)
            ' Both adapters are passed, but only the one for the active gstrDBType was assigned by
            ' this call.
            subDatabaseFill(gdtMaps, gaccdaMaps, gsqldaMaps)
            ' Comes after the fill because the RedBr column must exist in gdtMaps before it can be
            ' named as the key. The key then lets code find rows by RedBr and makes the table
            ' reject duplicate RedBr values.
            gdtMaps.PrimaryKey = New DataColumn() {gdtMaps.Columns("RedBr")}

            Return True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same shape as fnSetdaMaps, for MapDetails: each row carries eight data columns plus the
    ''' RedBr key. The update and insert commands bind those eight columns in the same order on both
    ''' providers, and the update and delete commands bind the original RedBr.
    ''' </summary>
    Friend Function fnSetdaMapDetails() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaMapDetails = New OleDb.OleDbDataAdapter("SELECT * FROM MapDetails", gaccConnection)

                    ' Eight SET columns and then the key, so the nine Parameters.Add calls below
                    ' must stay in this order.
                    gaccdaMapDetails.UpdateCommand = New OleDb.OleDbCommand("UPDATE MapDetails SET MapRedBr = ?, Item = ?, ItemRedBr = ?, PosX = ?, PosY = ?, ShowName = ?, ShowLastEvent = ?, ItemSize = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@MapRedBr", OleDb.OleDbType.Integer, 4, "MapRedBr")
                    ' Item and ItemSize are unsigned tiny integers here and TinyInt on SQL Server;
                    ' both hold 0 to 255.
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@Item", OleDb.OleDbType.UnsignedTinyInt, 1, "Item")
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@ItemRedBr", OleDb.OleDbType.Integer, 4, "ItemRedBr")
                    ' PosX and PosY are Double here and Float on SQL Server, both 8-byte floating
                    ' point. ShowName and ShowLastEvent pair Boolean here with Bit there.
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@PosX", OleDb.OleDbType.Double, 8, "PosX")
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@PosY", OleDb.OleDbType.Double, 8, "PosY")
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@ShowName", OleDb.OleDbType.Boolean, 1, "ShowName")
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@ShowLastEvent", OleDb.OleDbType.Boolean, 1, "ShowLastEvent")
                    gaccdaMapDetails.UpdateCommand.Parameters.Add("@ItemSize", OleDb.OleDbType.UnsignedTinyInt, 1, "ItemSize")
                    Dim param As OleDb.OleDbParameter = gaccdaMapDetails.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                    param.SourceColumn = "RedBr"
                    param.SourceVersion = DataRowVersion.Original

                    gaccdaMapDetails.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM MapDetails WHERE RedBr = ?", gaccConnection)
                    Dim param1 As OleDb.OleDbParameter = gaccdaMapDetails.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                    param1.SourceColumn = "RedBr"
                    param1.SourceVersion = DataRowVersion.Original

                    ' The insert binds the same eight columns in the same order as the UPDATE's
                    ' SET list and omits RedBr. On Access no generated key is read back.
                    gaccdaMapDetails.InsertCommand = New OleDb.OleDbCommand("INSERT INTO MapDetails (MapRedBr, Item, ItemRedBr, PosX, PosY, ShowName, ShowLastEvent, ItemSize) VALUES (?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@MapRedBr", OleDb.OleDbType.Integer, 4, "MapRedBr")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@Item", OleDb.OleDbType.UnsignedTinyInt, 1, "Item")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@ItemRedBr", OleDb.OleDbType.Integer, 4, "ItemRedBr")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@PosX", OleDb.OleDbType.Double, 8, "PosX")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@PosY", OleDb.OleDbType.Double, 8, "PosY")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@ShowName", OleDb.OleDbType.Boolean, 1, "ShowName")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@ShowLastEvent", OleDb.OleDbType.Boolean, 1, "ShowLastEvent")
                    gaccdaMapDetails.InsertCommand.Parameters.Add("@ItemSize", OleDb.OleDbType.UnsignedTinyInt, 1, "ItemSize")

                Case "SQL"
                    gsqldaMapDetails = New SqlClient.SqlDataAdapter("SELECT * FROM MapDetails", gsqlConnection)

                    gsqldaMapDetails.UpdateCommand = New SqlClient.SqlCommand("UPDATE MapDetails SET MapRedBr = @MapRedBr, Item = @Item, ItemRedBr = @ItemRedBr, PosX = @PosX, PosY = @PosY, ShowName = @ShowName, ShowLastEvent = @ShowLastEvent, ItemSize = @ItemSize WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@MapRedBr", SqlDbType.Int, 4, "MapRedBr")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@Item", SqlDbType.TinyInt, 1, "Item")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@ItemRedBr", SqlDbType.Int, 4, "ItemRedBr")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@PosX", SqlDbType.Float, 8, "PosX")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@PosY", SqlDbType.Float, 8, "PosY")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@ShowName", SqlDbType.Bit, 1, "ShowName")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@ShowLastEvent", SqlDbType.Bit, 1, "ShowLastEvent")
                    gsqldaMapDetails.UpdateCommand.Parameters.Add("@ItemSize", SqlDbType.TinyInt, 1, "ItemSize")
                    Dim param As SqlClient.SqlParameter = gsqldaMapDetails.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    param.SourceColumn = "RedBr"
                    param.SourceVersion = DataRowVersion.Original

                    gsqldaMapDetails.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM MapDetails WHERE RedBr = @RedBr", gsqlConnection)
                    Dim param1 As SqlClient.SqlParameter = gsqldaMapDetails.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    param1.SourceColumn = "RedBr"
                    param1.SourceVersion = DataRowVersion.Original

                    ' The SCOPE_IDENTITY() query refreshes the inserted DataRow with its new
                    ' RedBr, as for Maps. Later updates and deletes of that row in the same table
                    ' then carry the database's key.
                    gsqldaMapDetails.InsertCommand = New SqlClient.SqlCommand("INSERT INTO MapDetails (MapRedBr, Item, ItemRedBr, PosX, PosY, ShowName, ShowLastEvent, ItemSize) VALUES (@MapRedBr, @Item, @ItemRedBr, @PosX, @PosY, @ShowName, @ShowLastEvent, @ItemSize); SELECT * FROM MapDetails WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@MapRedBr", SqlDbType.Int, 4, "MapRedBr")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@Item", SqlDbType.TinyInt, 1, "Item")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@ItemRedBr", SqlDbType.Int, 4, "ItemRedBr")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@PosX", SqlDbType.Float, 8, "PosX")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@PosY", SqlDbType.Float, 8, "PosY")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@ShowName", SqlDbType.Bit, 1, "ShowName")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@ShowLastEvent", SqlDbType.Bit, 1, "ShowLastEvent")
                    gsqldaMapDetails.InsertCommand.Parameters.Add("@ItemSize", SqlDbType.TinyInt, 1, "ItemSize")
            End Select

            gdtMapDetails.TableName = garrTableNames(enumTableNames.MapDetails)
            ' The fill goes through the same helper as Maps, with both provider adapters passed
            ' and only the active one set here.
            subDatabaseFill(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
            ' Needed for Rows.Find on RedBr, and it must follow the fill for the same reason as in
            ' fnSetdaMaps.
            gdtMapDetails.PrimaryKey = New DataColumn() {gdtMapDetails.Columns("RedBr")}

            Return True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            ' Depending on which step threw, gdtMapDetails may be left unfilled or without its
            ' primary key when False is returned.
            Return False
        End Try
    End Function

End Module
