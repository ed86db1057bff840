' Builds the data adapter that loads and saves the Users table, either for an Access database
' through OleDb or for a SQL Server database through SqlClient, as gstrDBType selects. Each branch
' gives its adapter a select of every column, plus update, delete and insert commands. Their
' parameters are bound to DataTable columns of the same name, so a later adapter Update call can
' write the changed rows of gdtUsers back. After the commands are built, the shared gdtUsers table
' is named, filled through fnDatabaseFill_With_UTC_DateTime and keyed on RedBr. The adapters,
' connections and table are module-level state, and the commands run only when the adapter's
' Update is called.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Module modDatabase


    ''' <summary>
    ''' Returns True only when the fill succeeded and the primary key was set. It returns False when
    ''' the fill helper reports failure, or after any exception, which is logged first.
    ''' </summary>
    Friend Function fnSetdaUsers() As Boolean
        ' The whole build sits inside one Try, so a bad column name or a failed fill ends in the
        ' Catch instead of reaching the caller. By then the adapter globals may already have been
        ' replaced in part.
        Try

            ' Any value other than these two cases skips both branches. No new commands are then
            ' built, and the fill below runs with whatever the two adapter globals already hold.
            Select Case gstrDBType
                Case "Access"
                    ' This constructor supplies only the SelectCommand. The update, delete and
                    ' insert commands are assigned by hand below. The columns returned by SELECT *
                    ' decide which columns the fill creates in gdtUsers.
                    gaccdaUsers = New OleDb.OleDbDataAdapter("SELECT * FROM [Users]", gaccConnection)
                    ' OleDb binds "?" placeholders by position, not by name. The parameters added
                    ' to this command below must therefore follow the exact order of the SET list
                    ' and end with the RedBr key for the WHERE clause. Adding, removing or
                    ' reordering a column here without the matching Parameters.Add change shifts
                    ' every later value into the wrong column.
                    gaccdaUsers.UpdateCommand = New OleDb.OleDbCommand("UPDATE Users SET [Name] = ?, AccessLevel = ?, Start = ?, Stop = ?, APB = ?, Foto = ?, FO = ?, Department = ?, Workgroup = ?, FCard = ?, LastArea = ?, EventTime = ?, ID = ?,  Key_Code = ?, F0 = ?, Q0 = ?, F1 = ?, Q1 = ?, F2 = ?, Q2 = ?, F3 = ?, Q3 = ?, F4 = ?, Q4 = ?, F5 = ?, Q5 = ?, F6 = ?, Q6 = ?, F7 = ?, Q7 = ?, F8 = ?, Q8 = ?, F9 = ?, Q9 = ?, Detail1 = ?, Detail2 = ?, Detail3 = ?, Detail4 = ?, Detail5 = ?, Detail6 = ?, Detail7 = ?, Detail8 = ?, Detail9 = ?, Detail10 = ?, Detail11 = ?, Detail12 = ?, Detail13 = ?, Detail14 = ?, Detail15 = ?, Detail16 = ?, Detail17 = ?, Detail18 = ?, LastChange = ?, ID1 = ?, ID2 = ?, ID3 = ?, ID_type = ?, ID_type1 = ?, ID_type2 = ?, ID_type3 = ? WHERE RedBr = ?", gaccConnection)
                    ' Rows are matched on RedBr alone, so a delete removes the stored row whatever
                    ' its other column values now are.
                    gaccdaUsers.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Users WHERE RedBr = ?", gaccConnection)
                    ' The insert names neither RedBr nor LastArea nor EventTime, so a new row's
                    ' stored values for those are not taken from the DataRow. Unlike the SQL
                    ' branch, no select follows this insert, so the new row is not read back into
                    ' gdtUsers.
                    gaccdaUsers.InsertCommand = New OleDb.OleDbCommand("INSERT INTO [Users] ([Name], AccessLevel, [Start], [Stop], APB, Foto, FO, [Department], Workgroup, FCard, [ID], Key_Code, F0, Q0, F1, Q1, F2, Q2, F3, Q3, F4, Q4, F5, Q5, F6, Q6, F7, Q7, F8, Q8, F9, Q9, Detail1, Detail2, Detail3, Detail4, Detail5, Detail6, Detail7, Detail8, Detail9, Detail10, Detail11, Detail12, Detail13, Detail14, Detail15, Detail16, Detail17, Detail18, LastChange, ID1, ID2, ID3, ID_type, ID_type1, ID_type2, ID_type3) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    ' Each Add(name, type, size, sourceColumn) ties a parameter to a DataTable
                    ' column. During Update the adapter copies that column's current value from
                    ' each changed row into the parameter. The "@Name" labels are only labels
                    ' here, since OleDb matches "?" placeholders by position.
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Name", OleDb.OleDbType.VarWChar, 40, "Name")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@AccessLevel", OleDb.OleDbType.Integer, 4, "AccessLevel")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Start", OleDb.OleDbType.Date, 8, "Start")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Stop", OleDb.OleDbType.Date, 8, "Stop")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@APB", OleDb.OleDbType.Boolean, 1, "APB")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Foto", OleDb.OleDbType.VarBinary, -1, "Foto")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@FO", OleDb.OleDbType.VarWChar, -1, "FO")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Department", OleDb.OleDbType.Integer, 4, "Department")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Workgroup", OleDb.OleDbType.Integer, 4, "Workgroup")
                    ' FCard, the Q columns and the ID_type columns are passed as one unsigned
                    ' byte, so their values must lie between 0 and 255.
                    gaccdaUsers.UpdateCommand.Parameters.Add("@FCard", OleDb.OleDbType.UnsignedTinyInt, 1, "FCard")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@LastArea", OleDb.OleDbType.Integer, 4, "LastArea")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@EventTime", OleDb.OleDbType.Date, 8, "EventTime")
                    ' ID, ID1, ID2 and ID3 go as OleDb UnsignedInt here, while the SQL branch maps
                    ' the same four columns to BigInt. A type change to any of them has to be made
                    ' in both branches.
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.UnsignedInt, 8, "ID")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Key_Code", OleDb.OleDbType.Integer, 4, "Key_Code")
                    ' n and strR are declared inside this Case block, which is its own scope. The
                    ' SQL branch below therefore declares its own pair under the same names.
                    Dim n As Integer
                    Dim strR As String
                    ' The loop adds F0, Q0, F1, Q1 … F9, Q9 in alternation, exactly as the SET
                    ' list names them, which positional binding requires. Splitting it into two
                    ' loops, as the SQL branch does, would put values into the wrong columns here.
                    For n = 0 To 9
                        strR = n.ToString
                        ' Each F column goes as variable-length binary and each Q column as one
                        ' byte. For n = 3 this adds "@F3" bound to column F3 and "@Q3" bound to
                        ' column Q3.
                        gaccdaUsers.UpdateCommand.Parameters.Add("@F" + strR, OleDb.OleDbType.VarBinary, -1, "F" + strR)
                        gaccdaUsers.UpdateCommand.Parameters.Add("@Q" + strR, OleDb.OleDbType.UnsignedTinyInt, 1, "Q" + strR)
                    Next n
                    ' Detail sizes differ per column (10, 30, 50 or 250 characters). They are
                    ' repeated in the insert and in both SQL commands, so a size change to one
                    ' Detail column must be made in all four places.
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail1", OleDb.OleDbType.VarWChar, 30, "Detail1")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail2", OleDb.OleDbType.VarWChar, 30, "Detail2")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail3", OleDb.OleDbType.VarWChar, 50, "Detail3")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail4", OleDb.OleDbType.VarWChar, 30, "Detail4")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail5", OleDb.OleDbType.VarWChar, 30, "Detail5")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail6", OleDb.OleDbType.VarWChar, 30, "Detail6")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail7", OleDb.OleDbType.VarWChar, 250, "Detail7")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail8", OleDb.OleDbType.VarWChar, 10, "Detail8")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail9", OleDb.OleDbType.VarWChar, 50, "Detail9")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail10", OleDb.OleDbType.VarWChar, 30, "Detail10")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail11", OleDb.OleDbType.VarWChar, 30, "Detail11")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail12", OleDb.OleDbType.VarWChar, 250, "Detail12")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail13", OleDb.OleDbType.VarWChar, 50, "Detail13")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail14", OleDb.OleDbType.VarWChar, 50, "Detail14")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail15", OleDb.OleDbType.VarWChar, 50, "Detail15")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail16", OleDb.OleDbType.VarWChar, 50, "Detail16")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail17", OleDb.OleDbType.VarWChar, 50, "Detail17")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@Detail18", OleDb.OleDbType.VarWChar, 30, "Detail18")
                    ' LastChange is passed as an 8-byte floating-point number, not as a date.
                    gaccdaUsers.UpdateCommand.Parameters.Add("@LastChange", OleDb.OleDbType.Double, 8, "LastChange")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID1", OleDb.OleDbType.UnsignedInt, 8, "ID1")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID2", OleDb.OleDbType.UnsignedInt, 8, "ID2")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID3", OleDb.OleDbType.UnsignedInt, 8, "ID3")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID_type", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID_type1", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type1")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID_type2", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type2")
                    gaccdaUsers.UpdateCommand.Parameters.Add("@ID_type3", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type3")
                    ' The key parameter is added last because the WHERE placeholder is the last
                    ' "?" in the update text.
                    With gaccdaUsers.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        ' Original makes the key come from the row as it was loaded, not from its
                        ' edited value. The update therefore still finds the stored row even if
                        ' RedBr was changed in memory.
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' A deleted DataRow has no Current version, so the delete key has to read the
                    ' Original version.
                    With gaccdaUsers.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' The same positional rule applies to the insert. Its column list skips
                    ' LastArea and EventTime, so the update's parameter block cannot simply be
                    ' repeated here.
                    gaccdaUsers.InsertCommand.Parameters.Add("@Name", OleDb.OleDbType.VarWChar, 40, "Name")
                    gaccdaUsers.InsertCommand.Parameters.Add("@AccessLevel", OleDb.OleDbType.Integer, 4, "AccessLevel")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Start", OleDb.OleDbType.Date, 8, "Start")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Stop", OleDb.OleDbType.Date, 8, "Stop")
                    gaccdaUsers.InsertCommand.Parameters.Add("@APB", OleDb.OleDbType.Boolean, 1, "APB")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Foto", OleDb.OleDbType.VarBinary, -1, "Foto")
                    gaccdaUsers.InsertCommand.Parameters.Add("@FO", OleDb.OleDbType.VarWChar, -1, "FO")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Department", OleDb.OleDbType.Integer, 4, "Department")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Workgroup", OleDb.OleDbType.Integer, 4, "Workgroup")
                    gaccdaUsers.InsertCommand.Parameters.Add("@FCard", OleDb.OleDbType.UnsignedTinyInt, 1, "FCard")
                    ' ID comes directly after FCard here, since LastArea and EventTime are absent
                    ' from the insert list.
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID", OleDb.OleDbType.UnsignedInt, 8, "ID")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Key_Code", OleDb.OleDbType.Integer, 4, "Key_Code")
                    ' This reuses n and strR from the update loop. The F/Q pairs again alternate
                    ' to match the insert column list.
                    For n = 0 To 9
                        strR = n.ToString
                        gaccdaUsers.InsertCommand.Parameters.Add("@F" + strR, OleDb.OleDbType.VarBinary, -1, "F" + strR)
                        gaccdaUsers.InsertCommand.Parameters.Add("@Q" + strR, OleDb.OleDbType.UnsignedTinyInt, 1, "Q" + strR)
                    Next n
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail1", OleDb.OleDbType.VarWChar, 30, "Detail1")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail2", OleDb.OleDbType.VarWChar, 30, "Detail2")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail3", OleDb.OleDbType.VarWChar, 50, "Detail3")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail4", OleDb.OleDbType.VarWChar, 30, "Detail4")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail5", OleDb.OleDbType.VarWChar, 30, "Detail5")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail6", OleDb.OleDbType.VarWChar, 30, "Detail6")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail7", OleDb.OleDbType.VarWChar, 250, "Detail7")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail8", OleDb.OleDbType.VarWChar, 10, "Detail8")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail9", OleDb.OleDbType.VarWChar, 50, "Detail9")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail10", OleDb.OleDbType.VarWChar, 30, "Detail10")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail11", OleDb.OleDbType.VarWChar, 30, "Detail11")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail12", OleDb.OleDbType.VarWChar, 250, "Detail12")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail13", OleDb.OleDbType.VarWChar, 50, "Detail13")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail14", OleDb.OleDbType.VarWChar, 50, "Detail14")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail15", OleDb.OleDbType.VarWChar, 50, "Detail15")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail16", OleDb.OleDbType.VarWChar, 50, "Detail16")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail17", OleDb.OleDbType.VarWChar, 50, "Detail17")
                    gaccdaUsers.InsertCommand.Parameters.Add("@Detail18", OleDb.OleDbType.VarWChar, 30, "Detail18")
                    gaccdaUsers.InsertCommand.Parameters.Add("@LastChange", OleDb.OleDbType.Double, 8, "LastChange")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID1", OleDb.OleDbType.UnsignedInt, 8, "ID1")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID2", OleDb.OleDbType.UnsignedInt, 8, "ID2")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID3", OleDb.OleDbType.UnsignedInt, 8, "ID3")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID_type", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID_type1", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type1")
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID_type2", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type2")
                    ' ID_type3 matches the last "?" in VALUES. The insert gets no key parameter
                    ' because RedBr is not in its column list.
                    gaccdaUsers.InsertCommand.Parameters.Add("@ID_type3", OleDb.OleDbType.UnsignedTinyInt, 1, "ID_type3")
                ' SqlClient binds "@name" parameters by name. In this branch the order of
                ' Parameters.Add calls need not follow the SQL text; each name must only match one
                ' placeholder.
                Case "SQL"
                    gsqldaUsers = New SqlClient.SqlDataAdapter("SELECT * FROM Users", gsqlConnection)
                    ' The SET list names F0–F9 before Q0–Q9, unlike the Access text. This causes
                    ' no mismatch here because binding is by name.
                    gsqldaUsers.UpdateCommand = New SqlClient.SqlCommand("UPDATE Users SET Name = @Name, AccessLevel = @AccessLevel, Start = @Start, Stop = @Stop, APB = @APB, Foto = @Foto, FO = @FO, Department = @Department, Workgroup = @Workgroup, FCard = @FCard, LastArea = @LastArea, EventTime = @EventTime, ID = @ID, Key_Code = @Key_Code, F0 = @F0, F1 = @F1, F2 = @F2, F3 = @F3, F4 = @F4, F5 = @F5, F6 = @F6, F7 = @F7, F8 = @F8, F9 = @F9, Q0 = @Q0, Q1 = @Q1, Q2 = @Q2, Q3 = @Q3, Q4 = @Q4, Q5 = @Q5, Q6 = @Q6, Q7 = @Q7, Q8 = @Q8, Q9 = @Q9, Detail1 = @Detail1, Detail2 = @Detail2, Detail3 = @Detail3, Detail4 = @Detail4, Detail5 = @Detail5, Detail6 = @Detail6, Detail7 = @Detail7, Detail8 = @Detail8, Detail9 = @Detail9, Detail10 = @Detail10, Detail11 = @Detail11, Detail12 = @Detail12, Detail13 = @Detail13, Detail14 = @Detail14, Detail15 = @Detail15, Detail16 = @Detail16, Detail17 = @Detail17, Detail18 = @Detail18, LastChange = @LastChange, ID1 = @ID1, ID2 = @ID2, ID3 = @ID3, ID_type = @ID_type, ID_type1 = @ID_type1, ID_type2 = @ID_type2, ID_type3 = @ID_type3 WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaUsers.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Users WHERE RedBr = @RedBr", gsqlConnection)
                    ' After the insert, the batch selects the row whose RedBr equals
                    ' SCOPE_IDENTITY(), the identity value produced in this scope. The command's
                    ' UpdatedRowSource defaults to Both, so the adapter copies that returned row
                    ' into the new DataRow. This gives gdtUsers the assigned RedBr, plus the
                    ' stored LastArea and EventTime, which the insert does not write.
                    gsqldaUsers.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Users (Name, AccessLevel, Start, Stop, APB, Foto, FO, Department, Workgroup, FCard, ID, Key_Code, Detail1 , Detail2, Detail3, Detail4, Detail5, Detail6, Detail7, Detail8, Detail9, Detail10, Detail11, Detail12, Detail13, Detail14, Detail15, Detail16, Detail17, Detail18, F0, Q0, F1, Q1, F2, Q2, F3, Q3, F4, Q4, F5, Q5, F6, Q6, F7, Q7, F8, Q8, F9, Q9, LastChange, ID1, ID2, ID3, ID_type, ID_type1, ID_type2, ID_type3) VALUES (@Name, @AccessLevel, @Start, @Stop, @APB, @Foto, @FO, @Department, @Workgroup, @FCard, @ID, @Key_Code, @Detail1, @Detail2, @Detail3, @Detail4, @Detail5, @Detail6, @Detail7, @Detail8, @Detail9, @Detail10, @Detail11, @Detail12, @Detail13, @Detail14, @Detail15, @Detail16, @Detail17, @Detail18, @F0, @Q0, @F1, @Q1, @F2, @Q2, @F3, @Q3, @F4, @Q4, @F5, @Q5, @F6, @Q6, @F7, @Q7, @F8, @Q8, @F9, @Q9, @LastChange, @ID1, @ID2, @ID3, @ID_type, @ID_type1, @ID_type2, @ID_type3); SELECT * FROM Users WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 40, "Name")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@AccessLevel", SqlDbType.Int, 4, "AccessLevel")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Start", SqlDbType.DateTime, 8, "Start")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Stop", SqlDbType.DateTime, 8, "Stop")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@APB", SqlDbType.Bit, 1, "APB")
                    ' In SqlClient a size of -1 declares varbinary(max) or nvarchar(max). Foto, FO
                    ' and the F columns therefore carry no length limit from the parameter.
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Foto", SqlDbType.VarBinary, -1, "Foto")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@FO", SqlDbType.NVarChar, -1, "FO")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Department", SqlDbType.Int, 4, "Department")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Workgroup", SqlDbType.Int, 4, "Workgroup")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@FCard", SqlDbType.TinyInt, 1, "FCard")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@LastArea", SqlDbType.Int, 4, "LastArea")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@EventTime", SqlDbType.DateTime, 8, "EventTime")
                    ' ID and ID1–ID3 are 64-bit BigInt here. AccessLevel, Department, Workgroup,
                    ' LastArea, Key_Code and the RedBr key are 32-bit Int.
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID", SqlDbType.BigInt, 8, "ID")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Key_Code", SqlDbType.Int, 4, "Key_Code")
                    ' Declared again because the Access block's n and strR are out of scope in
                    ' this Case.
                    Dim n As Integer
                    Dim strR As String
                    ' Two loops add all ten F parameters first and then all ten Q parameters.
                    ' Binding is by name, so this order works even though the Access branch
                    ' interleaves them.
                    For n = 0 To 9
                        strR = n.ToString
                        gsqldaUsers.UpdateCommand.Parameters.Add("@F" + strR, SqlDbType.VarBinary, -1, "F" + strR)
                    Next n
                    ' For n = 0 this adds "@Q0" as a one-byte TinyInt bound to column Q0, which
                    ' holds values from 0 to 255.
                    For n = 0 To 9
                        strR = n.ToString
                        gsqldaUsers.UpdateCommand.Parameters.Add("@Q" + strR, SqlDbType.TinyInt, 1, "Q" + strR)
                    Next n
                    ' Text columns go as NVarChar with the same sizes as in the Access branch.
                    ' SqlClient truncates a longer string to the size set here instead of failing.
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail1", SqlDbType.NVarChar, 30, "Detail1")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail2", SqlDbType.NVarChar, 30, "Detail2")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail3", SqlDbType.NVarChar, 50, "Detail3")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail4", SqlDbType.NVarChar, 30, "Detail4")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail5", SqlDbType.NVarChar, 30, "Detail5")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail6", SqlDbType.NVarChar, 30, "Detail6")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail7", SqlDbType.NVarChar, 250, "Detail7")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail8", SqlDbType.NVarChar, 10, "Detail8")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail9", SqlDbType.NVarChar, 50, "Detail9")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail10", SqlDbType.NVarChar, 30, "Detail10")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail11", SqlDbType.NVarChar, 30, "Detail11")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail12", SqlDbType.NVarChar, 250, "Detail12")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail13", SqlDbType.NVarChar, 50, "Detail13")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail14", SqlDbType.NVarChar, 50, "Detail14")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail15", SqlDbType.NVarChar, 50, "Detail15")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail16", SqlDbType.NVarChar, 50, "Detail16")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail17", SqlDbType.NVarChar, 50, "Detail17")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@Detail18", SqlDbType.NVarChar, 30, "Detail18")
                    ' Float with size 8 is SQL Server's double-precision type, matching the Double
                    ' used for LastChange in the Access branch.
                    gsqldaUsers.UpdateCommand.Parameters.Add("@LastChange", SqlDbType.Float, 8, "LastChange")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID1", SqlDbType.BigInt, 8, "ID1")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID2", SqlDbType.BigInt, 8, "ID2")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID3", SqlDbType.BigInt, 8, "ID3")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID_type", SqlDbType.TinyInt, 1, "ID_type")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID_type1", SqlDbType.TinyInt, 1, "ID_type1")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID_type2", SqlDbType.TinyInt, 1, "ID_type2")
                    gsqldaUsers.UpdateCommand.Parameters.Add("@ID_type3", SqlDbType.TinyInt, 1, "ID_type3")
                    ' As in the Access branch, the key reads the Original row version, so the
                    ' WHERE clause targets the row as it was loaded.
                    With gsqldaUsers.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' Deleted rows keep only their Original version, which is why the delete key
                    ' is bound to it.
                    With gsqldaUsers.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The insert gets its own parameter objects. A SqlParameter can belong to only
                    ' one command's collection, so the update's parameters cannot be shared.
                    gsqldaUsers.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 40, "Name")
                    gsqldaUsers.InsertCommand.Parameters.Add("@AccessLevel", SqlDbType.Int, 4, "AccessLevel")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Start", SqlDbType.DateTime, 8, "Start")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Stop", SqlDbType.DateTime, 8, "Stop")
                    gsqldaUsers.InsertCommand.Parameters.Add("@APB", SqlDbType.Bit, 1, "APB")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Foto", SqlDbType.VarBinary, -1, "Foto")
                    gsqldaUsers.InsertCommand.Parameters.Add("@FO", SqlDbType.NVarChar, -1, "FO")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Department", SqlDbType.Int, 4, "Department")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Workgroup", SqlDbType.Int, 4, "Workgroup")
                    gsqldaUsers.InsertCommand.Parameters.Add("@FCard", SqlDbType.TinyInt, 1, "FCard")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID", SqlDbType.BigInt, 8, "ID")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Key_Code", SqlDbType.Int, 4, "Key_Code")
                    ' Here the Detail parameters come before the F/Q pairs, following the insert's
                    ' column list. By-name binding would allow any order.
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail1", SqlDbType.NVarChar, 30, "Detail1")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail2", SqlDbType.NVarChar, 30, "Detail2")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail3", SqlDbType.NVarChar, 50, "Detail3")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail4", SqlDbType.NVarChar, 30, "Detail4")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail5", SqlDbType.NVarChar, 30, "Detail5")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail6", SqlDbType.NVarChar, 30, "Detail6")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail7", SqlDbType.NVarChar, 250, "Detail7")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail8", SqlDbType.NVarChar, 10, "Detail8")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail9", SqlDbType.NVarChar, 50, "Detail9")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail10", SqlDbType.NVarChar, 30, "Detail10")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail11", SqlDbType.NVarChar, 30, "Detail11")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail12", SqlDbType.NVarChar, 250, "Detail12")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail13", SqlDbType.NVarChar, 50, "Detail13")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail14", SqlDbType.NVarChar, 50, "Detail14")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail15", SqlDbType.NVarChar, 50, "Detail15")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail16", SqlDbType.NVarChar, 50, "Detail16")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail17", SqlDbType.NVarChar, 50, "Detail17")
                    gsqldaUsers.InsertCommand.Parameters.Add("@Detail18", SqlDbType.NVarChar, 30, "Detail18")
                    ' This reuses the n and strR declared for the update loops in this same Case
                    ' block.
                    For n = 0 To 9
                        strR = n.ToString
                        gsqldaUsers.InsertCommand.Parameters.Add("@F" + strR, SqlDbType.VarBinary, -1, "F" + strR)
                        gsqldaUsers.InsertCommand.Parameters.Add("@Q" + strR, SqlDbType.TinyInt, 1, "Q" + strR)
                    Next n
                    ' No key parameter is added for the insert. The database supplies RedBr, and
                    ' the appended SELECT reads it back.
                    gsqldaUsers.InsertCommand.Parameters.Add("@LastChange", SqlDbType.Float, 8, "LastChange")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID1", SqlDbType.BigInt, 8, "ID1")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID2", SqlDbType.BigInt, 8, "ID2")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID3", SqlDbType.BigInt, 8, "ID3")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID_type", SqlDbType.TinyInt, 1, "ID_type")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID_type1", SqlDbType.TinyInt, 1, "ID_type1")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID_type2", SqlDbType.TinyInt, 1, "ID_type2")
                    gsqldaUsers.InsertCommand.Parameters.Add("@ID_type3", SqlDbType.TinyInt, 1, "ID_type3")
            End Select
            ' The name comes from garrTableNames at the Users index. It is set before the fill, so
            ' the table carries it even when the fill fails.
            gdtUsers.TableName = garrTableNames(enumTableNames.Users)

            ' Both adapter globals are passed on every call, though only the one matching
            ' gstrDBType was rebuilt above. A False result makes this method return False at once,
            ' before the primary key is set.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtUsers, gaccdaUsers, gsqldaUsers) Then
                fnSetdaUsers = False

                Exit Function
            End If

            ' The key is set after the fill because the RedBr column comes from the SELECT *
            ' result. It lets rows be looked up by RedBr and makes the table reject duplicate or
            ' missing RedBr values. If the loaded data breaks that rule, the setter throws and
            ' control goes to the Catch.
            gdtUsers.PrimaryKey = New DataColumn() {gdtUsers.Columns("RedBr")}

            ' Reached only after the fill succeeded and the key was set.
            fnSetdaUsers = True

        Catch myException As Exception
            ' The log entry names this method through reflection and appends the exception
            ' message; the stack trace is not written.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + myException.Message)
            fnSetdaUsers = False
        End Try

    End Function

End Module
