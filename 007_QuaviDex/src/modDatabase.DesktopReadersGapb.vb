' Builds the in-memory tables and data adapters for desktop reader types, the Nastani table and
' the GAPB table, choosing OleDb or SqlClient commands from gstrDBType. Reader-type rows come from
' pipe-delimited strings passed in, not from the database. fnSetdaGAPB fills gdtGAPB, adds two
' runtime-only columns, and writes each GAPB's RedBr into the GAPB column of the gdtControlers
' rows it lists, so gdtControlers must already be filled and keyed by RedBr before it runs. In the
' two adapter routines, exceptions are logged through subWriteLog, and fnSetdaGAPB also reports
' them by returning False.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase

#Region "Database Tables (se.inc)"

#End Region

#Region "Database Handles (se.inc)"

#End Region

#Region "Subs & Functions"

    'format - OEM_naziv -> RedBr|Name|PCode
    Friend Sub subSetdaDesktopReaderTypes(ByRef listReaderNames As List(Of String))
        ' With Resume Next, an unparsable number, a duplicate RedBr or a second call that re-adds
        ' existing columns raises an error that only skips the failing statement, so the loop
        ' carries on with the next entry.
        On Error Resume Next
        Dim strSplitReaders() As String

        ' The table gets its schema here, so it must not already hold these columns.
        gdtDesktopRType.TableName = garrTableNames(enumTableNames.DesktopRType)
        gdtDesktopRType.Columns.Add("RedBr", Type.GetType("System.Int32"))
        gdtDesktopRType.Columns.Add("Name", Type.GetType("System.String"))
        gdtDesktopRType.Columns.Add("PCode", Type.GetType("System.Int32"))
        gdtDesktopRType.Columns.Add("WebLink", Type.GetType("System.String"))
        ' RedBr is the primary key, so Rows.Find can look a reader type up by it and a repeated
        ' RedBr is rejected when the row is added.
        Dim column(0) As DataColumn
        column(0) = gdtDesktopRType.Columns("RedBr")
        gdtDesktopRType.PrimaryKey = column

        Dim str As String
        For Each str In listReaderNames
            strSplitReaders = Split(str, "|")
            ' An entry needs at least three fields. For example, "3|Name|12" gives RedBr 3, Name
            ' "Name" and PCode 12, while "3|Name" is skipped.
            If strSplitReaders.Count > 2 Then
                Dim r As DataRow = gdtDesktopRType.NewRow()
                r.Item("RedBr") = CInt(strSplitReaders(0))
                r.Item("Name") = strSplitReaders(1)
                r.Item("PCode") = CInt(strSplitReaders(2))
                'MELNEZO 6.3.3
                If strSplitReaders.Count > 3 Then r.Item("WebLink") = strSplitReaders(3)
                'MELNEZO 6.3.3
                gdtDesktopRType.Rows.Add(r)
            End If
        Next
    End Sub

    ''' <summary>
    ''' strFilter is the complete SELECT text for the adapter. Only an UpdateCommand is set, so
    ''' through this adapter only TAEvent changes on rows already loaded are written back. Access
    ''' uses its own connection, while SQL uses the shared gsqlConnection.
    ''' </summary>
    Friend Sub subSetdaNastani(ByVal strFilter As String)
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaNastani = New OleDbDataAdapter(strFilter, gaccConnectionNastani)
                    ' OleDb parameters are positional, so they are added in the order of the
                    ' question marks: TAEvent first, then RedBr for the WHERE clause.
                    gaccdaNastani.UpdateCommand = New OleDbCommand("UPDATE Nastani SET TAEvent = ? WHERE RedBr = ?", gaccConnectionNastani)
                    gaccdaNastani.UpdateCommand.Parameters.Add("@TAEvent", OleDbType.Integer, 4, "TAEvent")
                    ' Binding the key to the Original row version makes the WHERE clause match the
                    ' row as it was loaded, even if RedBr was edited in memory.
                    With gaccdaNastani.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                Case "SQL"
                    gsqldaNastani = New SqlDataAdapter(strFilter, gsqlConnection)
                    gsqldaNastani.UpdateCommand = New SqlCommand("UPDATE Nastani SET TAEvent = @TAEvent WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaNastani.UpdateCommand.Parameters.Add("@TAEvent", SqlDbType.SmallInt, 2, "TAEvent")
                    With gsqldaNastani.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True once the adapter is built, gdtGAPB is filled and keyed, and controller links
    ''' are set. It returns False if the fill fails or any step throws.
    ''' </summary>
    Friend Function fnSetdaGAPB() As Boolean
        Try

            Select Case gstrDBType
                Case "Access"
                    gaccdaGAPB = New OleDbDataAdapter("SELECT * FROM GAPB", gaccConnection)
                    'assign Update- and Delete commands for the DataAdapter
                    gaccdaGAPB.UpdateCommand = New OleDbCommand("UPDATE GAPB SET [Name] = ?, Controlers = ?, InReaders = ?, ComTimeout = ?, RepeatAccessTimeout = ?, GAPBTimeout = ?, AutoReset = ?, AutoResetTime = ?, Enabled = ? WHERE RedBr = ?", gaccConnection)
                    ' Parameters follow the positional order of the SET list, with RedBr last for
                    ' the WHERE clause.
                    With gaccdaGAPB.UpdateCommand.Parameters
                        .Add("@Name", OleDbType.VarWChar, 30, "Name")
                        .Add("@Controlers", OleDbType.VarWChar, -1, "Controlers")
                        .Add("@InReaders", OleDbType.VarWChar, -1, "InReaders")
                        .Add("@ComTimeout", OleDbType.UnsignedTinyInt, 1, "ComTimeout")
                        .Add("@RepeatAccessTimeout", OleDbType.UnsignedTinyInt, 1, "RepeatAccessTimeout")
                        .Add("@GAPBTimeout", OleDbType.Integer, 4, "GAPBTimeout")
                        .Add("@AutoReset", OleDbType.Boolean, 1, "AutoReset")
                        .Add("@AutoResetTime", OleDbType.Date, 8, "AutoResetTime")
                        .Add("@Enabled", OleDbType.Boolean, 1, "Enabled")
                        With .Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    ' Deletes are matched on the original RedBr, the same way updates are.
                    gaccdaGAPB.DeleteCommand = New OleDbCommand("DELETE FROM GAPB WHERE RedBr = ?", gaccConnection)
                    With gaccdaGAPB.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' RedBr is left out, so the database assigns it. This Access command has no
                    ' follow-up SELECT, so the new RedBr is not read back into the DataRow by this
                    ' command.
                    gaccdaGAPB.InsertCommand = New OleDbCommand("INSERT INTO GAPB ([Name], Controlers, InReaders, ComTimeout, RepeatAccessTimeout, GAPBTimeout, AutoReset, AutoResetTime, Enabled) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)
                    With gaccdaGAPB.InsertCommand.Parameters
                        .Add("@Name", OleDbType.VarWChar, 30, "Name")
                        .Add("@Controlers", OleDbType.VarWChar, -1, "Controlers")
                        .Add("@InReaders", OleDbType.VarWChar, -1, "InReaders")
                        .Add("@ComTimeout", OleDbType.UnsignedTinyInt, 1, "ComTimeout")
                        .Add("@RepeatAccessTimeout", OleDbType.UnsignedTinyInt, 1, "RepeatAccessTimeout")
                        .Add("@GAPBTimeout", OleDbType.Integer, 4, "GAPBTimeout")
                        .Add("@AutoReset", OleDbType.Boolean, 1, "AutoReset")
                        .Add("@AutoResetTime", OleDbType.Date, 8, "AutoResetTime")
                        .Add("@Enabled", OleDbType.Boolean, 1, "Enabled")
                    End With
                Case "SQL"
                    gsqldaGAPB = New SqlDataAdapter("SELECT * FROM GAPB", gsqlConnection)
                    'assign Update- and Delete commands for the DataAdapter
                    gsqldaGAPB.UpdateCommand = New SqlCommand("UPDATE GAPB SET Name = @Name, Controlers = @Controlers, InReaders = @InReaders, ComTimeout = @ComTimeout, RepeatAccessTimeout = @RepeatAccessTimeout, GAPBTimeout = @GAPBTimeout, AutoReset = @AutoReset, AutoResetTime = @AutoResetTime, Enabled = @Enabled WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaGAPB.UpdateCommand.Parameters
                        .Add("@Name", SqlDbType.NVarChar, 30, "Name")
                        ' A size of -1 on NVarChar maps the parameter to nvarchar(max), so the
                        ' controller and reader lists have no length cap here.
                        .Add("@Controlers", SqlDbType.NVarChar, -1, "Controlers")
                        .Add("@InReaders", SqlDbType.NVarChar, -1, "InReaders")
                        .Add("@ComTimeout", SqlDbType.TinyInt, 1, "ComTimeout")
                        .Add("@RepeatAccessTimeout", SqlDbType.TinyInt, 1, "RepeatAccessTimeout")
                        .Add("@GAPBTimeout", SqlDbType.Int, 4, "GAPBTimeout")
                        .Add("@AutoReset", SqlDbType.Bit, 1, "AutoReset")
                        ' The SQL side binds AutoResetTime as SmallDateTime, which is 4 bytes,
                        ' where Access uses an 8-byte Date.
                        .Add("@AutoResetTime", SqlDbType.SmallDateTime, 4, "AutoResetTime")
                        .Add("@Enabled", SqlDbType.Bit, 1, "Enabled")
                        With .Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    gsqldaGAPB.DeleteCommand = New SqlCommand("DELETE FROM GAPB WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaGAPB.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The trailing SELECT with SCOPE_IDENTITY returns the row just inserted, so
                    ' the adapter can refresh the new DataRow with its server-assigned RedBr.
                    gsqldaGAPB.InsertCommand = New SqlCommand("INSERT INTO GAPB (Name, Controlers, InReaders, ComTimeout, RepeatAccessTimeout, GAPBTimeout, AutoReset, AutoResetTime, Enabled) VALUES " & "(@Name, @Controlers, @InReaders, @ComTimeout, @RepeatAccessTimeout, @GAPBTimeout, @AutoReset, @AutoResetTime, @Enabled); SELECT * FROM GAPB WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    With gsqldaGAPB.InsertCommand.Parameters
                        .Add("@Name", SqlDbType.NVarChar, 30, "Name")
                        .Add("@Controlers", SqlDbType.NVarChar, -1, "Controlers")
                        .Add("@InReaders", SqlDbType.NVarChar, -1, "InReaders")
                        .Add("@ComTimeout", SqlDbType.TinyInt, 1, "ComTimeout")
                        .Add("@RepeatAccessTimeout", SqlDbType.TinyInt, 1, "RepeatAccessTimeout")
                        .Add("@GAPBTimeout", SqlDbType.Int, 4, "GAPBTimeout")
                        .Add("@AutoReset", SqlDbType.Bit, 1, "AutoReset")
                        .Add("@AutoResetTime", SqlDbType.SmallDateTime, 4, "AutoResetTime")
                        .Add("@Enabled", SqlDbType.Bit, 1, "Enabled")
                    End With
            End Select

            ' Active and LastOnlineTime are added before the fill and are not in any command, so
            ' they stay local state and are never saved.
            gdtGAPB.TableName = garrTableNames(enumTableNames.GAPB)
            gdtGAPB.Columns.Add("Active", Type.GetType("System.Boolean"))
            gdtGAPB.Columns.Add("LastOnlineTime", Type.GetType("System.DateTime"))
            ' If the fill fails, the method returns before the primary key is set and before
            ' controllers are linked.
            If fnDatabaseFill_With_UTC_DateTime(gdtGAPB, gaccdaGAPB, gsqldaGAPB) = False Then Return False
            ' The key is set after the fill so that the RedBr column already exists from the
            ' loaded schema.
            Dim column(0) As DataColumn
            column(0) = gdtGAPB.Columns("RedBr")
            gdtGAPB.PrimaryKey = column
            Dim dr As DataRow
            ' Every loaded GAPB starts inactive, with LastOnlineTime set to the local time at
            ' load.
            For Each dr In gdtGAPB.Rows
                dr.Item("Active") = False
                dr.Item("LastOnlineTime") = Now
                'update Controlers with ID of their GAPBs
                Dim strSplit() As String = dr.Item("Controlers").ToString.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim str As String
                For Each str In strSplit
                    ' Find needs gdtControlers to have a primary key. If two GAPBs list the same
                    ' controller, the GAPB processed later wins.
                    Dim drC As DataRow = gdtControlers.Rows.Find(CInt(str))
                    ' IDs that match no controller are skipped silently.
                    If drC IsNot Nothing Then drC.Item("GAPB") = CInt(dr.Item("RedBr"))
                Next
            Next
            Return True
        Catch ex As Exception
            ' The log line carries the method name and the exception message. The False result
            ' lets the caller stop its loading.
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

#End Region

End Module
