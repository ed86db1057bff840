Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase

    ''' <summary>
    ''' Podesuvanje na adapterot za T&amp;A praznicite (HolidaysTA: Name, Den, Mesec, Workgroups) i
    ''' polnenje na gdtHolidaysTA. False so zapis vo logot pri greska.
    ''' </summary>
    Friend Function fnSetdaHolidaysTA() As Boolean
        ' Sets up the holiday adapter for whichever database gstrDBType names, with update, delete
        ' and insert commands keyed on RedBr. It then loads the table through the shared fill
        ' helper and keys it on RedBr. Only one adapter field is built, so the fill helper
        ' receives both and works from the one that was set.
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaHolidaysTA = New OleDbDataAdapter("SELECT * FROM HolidaysTA", gaccConnection)
                    ' OleDb binds parameters by position, so the Add calls below must follow the
                    ' order of the ? marks, with RedBr last. Name is bracketed because it is a
                    ' reserved word in Access SQL.
                    gaccdaHolidaysTA.UpdateCommand = New OleDbCommand("UPDATE HolidaysTA SET [Name] = ?, Den = ?, Mesec = ?, Workgroups = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaHolidaysTA.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaHolidaysTA.UpdateCommand.Parameters.Add("@Den", OleDbType.UnsignedTinyInt, 1, "Den")
                    gaccdaHolidaysTA.UpdateCommand.Parameters.Add("@Mesec", OleDbType.UnsignedTinyInt, 1, "Mesec")
                    gaccdaHolidaysTA.UpdateCommand.Parameters.Add("@Workgroups", OleDbType.VarWChar, -1, "Workgroups")
                    ' The WHERE key is read from the Original row version, so the update still
                    ' finds the stored row if RedBr was changed in memory.
                    Dim prmRedBr As OleDbParameter = gaccdaHolidaysTA.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prmRedBr.SourceColumn = "RedBr"
                    prmRedBr.SourceVersion = DataRowVersion.Original

                    ' Delete also matches on the Original RedBr, because a deleted row's current
                    ' values cannot be read.
                    gaccdaHolidaysTA.DeleteCommand = New OleDbCommand("DELETE FROM HolidaysTA WHERE RedBr = ?", gaccConnection)
                    Dim prmRedBrDelete As OleDbParameter = gaccdaHolidaysTA.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    prmRedBrDelete.SourceColumn = "RedBr"
                    prmRedBrDelete.SourceVersion = DataRowVersion.Original

                    ' The Access insert does not read back the generated RedBr, so a new row keeps
                    ' whatever key it has in memory until the table is reloaded.
                    gaccdaHolidaysTA.InsertCommand = New OleDbCommand("INSERT INTO HolidaysTA ([Name], Den, Mesec, Workgroups) VALUES (?, ?, ?, ?)", gaccConnection)
                    gaccdaHolidaysTA.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaHolidaysTA.InsertCommand.Parameters.Add("@Den", OleDbType.UnsignedTinyInt, 1, "Den")
                    gaccdaHolidaysTA.InsertCommand.Parameters.Add("@Mesec", OleDbType.UnsignedTinyInt, 1, "Mesec")
                    gaccdaHolidaysTA.InsertCommand.Parameters.Add("@Workgroups", OleDbType.VarWChar, -1, "Workgroups")

                Case "SQL"
                    gsqldaHolidaysTA = New SqlDataAdapter("SELECT * FROM HolidaysTA", gsqlConnection)
                    gsqldaHolidaysTA.UpdateCommand = New SqlCommand("UPDATE HolidaysTA SET Name = @Name, Den = @Den, Mesec = @Mesec, Workgroups = @Workgroups WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaHolidaysTA.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaHolidaysTA.UpdateCommand.Parameters.Add("@Den", SqlDbType.TinyInt, 1, "Den")
                    gsqldaHolidaysTA.UpdateCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
                    gsqldaHolidaysTA.UpdateCommand.Parameters.Add("@Workgroups", SqlDbType.NVarChar, -1, "Workgroups")
                    Dim prmRedBr As SqlParameter = gsqldaHolidaysTA.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prmRedBr.SourceColumn = "RedBr"
                    prmRedBr.SourceVersion = DataRowVersion.Original

                    gsqldaHolidaysTA.DeleteCommand = New SqlCommand("DELETE FROM HolidaysTA WHERE RedBr = @RedBr", gsqlConnection)
                    Dim prmRedBrDelete As SqlParameter = gsqldaHolidaysTA.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    prmRedBrDelete.SourceColumn = "RedBr"
                    prmRedBrDelete.SourceVersion = DataRowVersion.Original

                    ' The trailing SELECT on SCOPE_IDENTITY() returns the inserted row, and the
                    ' adapter copies it back, so the DataRow gets its server-generated RedBr.
                    gsqldaHolidaysTA.InsertCommand = New SqlCommand("INSERT INTO HolidaysTA (Name, Den, Mesec, Workgroups) VALUES (@Name, @Den, @Mesec, @Workgroups); " &
                                                                    "SELECT * FROM HolidaysTA WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaHolidaysTA.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaHolidaysTA.InsertCommand.Parameters.Add("@Den", SqlDbType.TinyInt, 1, "Den")
                    gsqldaHolidaysTA.InsertCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
                    gsqldaHolidaysTA.InsertCommand.Parameters.Add("@Workgroups", SqlDbType.NVarChar, -1, "Workgroups")
            End Select

            ' gdtHolidaysTA must already exist, or this assignment throws and the function returns
            ' False.
            gdtHolidaysTA.TableName = garrTableNames(enumTableNames.HolidaysTA)
            ' On a failed fill the key is never set and the caller gets False.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtHolidaysTA, gaccdaHolidaysTA, gsqldaHolidaysTA) Then Return False
            ' The key is set after the fill, because the fill creates the RedBr column. A
            ' duplicate RedBr in the data throws here, and the function returns False.
            gdtHolidaysTA.PrimaryKey = {gdtHolidaysTA.Columns("RedBr")}
            Return True

        Catch ex As Exception
            ' The caller only sees False, so the log entry is the only record of why setup failed.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Module
