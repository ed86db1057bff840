' Builds the ADO.NET data adapters for the Portals and Printers tables, choosing OleDb for an
' Access database or SqlClient for SQL Server according to gstrDBType. Each function sets a SELECT
' * adapter and then attaches explicit update, delete and insert commands whose parameters map to
' DataRow columns, with RedBr as the row key. fnSetdaPrinters goes on to fill gdtPrinters through
' fnDatabaseFill_With_UTC_DateTime, while fnSetdaPortals only configures its adapter. Both log any
' exception and return False, so callers should check the result before using the adapters. The
' commands are bound to gaccConnection or gsqlConnection as those fields stand at call time, so
' the connections should be set first.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions
Imports CrystalDecisions.Shared

Partial Module modDatabase

    ''' <summary>
    ''' If gstrDBType is neither "Access" nor "SQL", no adapter is built and the function still
    ''' returns True.
    ''' </summary>
    Friend Function fnSetdaPortals() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaPortals = New OleDbDataAdapter("SELECT * FROM Portals", gaccConnection)
                    ' OleDb binds ? placeholders by position, not by name, so the parameters below
                    ' must be added in the same order as the ? marks in this SQL text.
                    gaccdaPortals.UpdateCommand = New OleDbCommand("UPDATE Portals SET [Name] = ?, Network = ?, Com = ?, IP = ?, Port = ?, ResponseTime = ? WHERE RedBr = ?", gaccConnection)
                    ' The fourth argument names the DataTable column whose current value is sent
                    ' for each changed row when the adapter's Update runs.
                    gaccdaPortals.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaPortals.UpdateCommand.Parameters.Add("@Network", OleDbType.Boolean, 1, "Network")
                    gaccdaPortals.UpdateCommand.Parameters.Add("@Com", OleDbType.VarWChar, 5, "Com")
                    gaccdaPortals.UpdateCommand.Parameters.Add("@IP", OleDbType.VarWChar, 40, "IP")
                    gaccdaPortals.UpdateCommand.Parameters.Add("@Port", OleDbType.Integer, 4, "Port")
                    gaccdaPortals.UpdateCommand.Parameters.Add("@ResponseTime", OleDbType.Integer, 4, "ResponseTime")
                    ' RedBr is read from the Original row version, so the WHERE clause finds the
                    ' database row as it was loaded even if RedBr was edited in the DataTable.
                    Dim paramRedBrAcc As OleDbParameter = gaccdaPortals.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    paramRedBrAcc.SourceColumn = "RedBr"
                    paramRedBrAcc.SourceVersion = DataRowVersion.Original

                    ' Deleted DataRows have no Current version, so the key must come from the
                    ' Original version here.
                    gaccdaPortals.DeleteCommand = New OleDbCommand("DELETE FROM Portals WHERE RedBr = ?", gaccConnection)
                    Dim paramDeleteRedBrAcc As OleDbParameter = gaccdaPortals.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    paramDeleteRedBrAcc.SourceColumn = "RedBr"
                    ' The delete command uses this single key parameter, so the delete is scoped
                    ' to the row whose original RedBr matches.
                    paramDeleteRedBrAcc.SourceVersion = DataRowVersion.Original

                    ' RedBr is left out of the insert, and this Access command returns no row, so
                    ' a newly inserted DataRow's RedBr is not refreshed by Update, unlike the SQL
                    ' branch.
                    gaccdaPortals.InsertCommand = New OleDbCommand("INSERT INTO Portals ([Name], Network, Com, IP, Port, ResponseTime) VALUES (?, ?, ?, ?, ?, ?)", gaccConnection)
                    gaccdaPortals.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaPortals.InsertCommand.Parameters.Add("@Network", OleDbType.Boolean, 1, "Network")
                    gaccdaPortals.InsertCommand.Parameters.Add("@Com", OleDbType.VarWChar, 5, "Com")
                    gaccdaPortals.InsertCommand.Parameters.Add("@IP", OleDbType.VarWChar, 40, "IP")
                    gaccdaPortals.InsertCommand.Parameters.Add("@Port", OleDbType.Integer, 4, "Port")
                    gaccdaPortals.InsertCommand.Parameters.Add("@ResponseTime", OleDbType.Integer, 4, "ResponseTime")
                ' SqlClient binds by parameter name, so the order of Parameters.Add calls here
                ' does not matter, but each name must match an @ name in the SQL text.
                Case "SQL"
                    gsqldaPortals = New SqlClient.SqlDataAdapter("SELECT * FROM Portals", gsqlConnection)
                    gsqldaPortals.UpdateCommand = New SqlClient.SqlCommand("UPDATE Portals SET Name = @Name, Network = @Network, Com = @Com, IP = @IP, Port = @Port, ResponseTime = @ResponseTime WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaPortals.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaPortals.UpdateCommand.Parameters.Add("@Network", SqlDbType.Bit, 1, "Network")
                    gsqldaPortals.UpdateCommand.Parameters.Add("@Com", SqlDbType.NVarChar, 5, "Com")
                    gsqldaPortals.UpdateCommand.Parameters.Add("@IP", SqlDbType.NVarChar, 40, "IP")
                    gsqldaPortals.UpdateCommand.Parameters.Add("@Port", SqlDbType.Int, 4, "Port")
                    gsqldaPortals.UpdateCommand.Parameters.Add("@ResponseTime", SqlDbType.Int, 4, "ResponseTime")
                    Dim paramRedBr As SqlParameter = gsqldaPortals.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    paramRedBr.SourceColumn = "RedBr"
                    paramRedBr.SourceVersion = DataRowVersion.Original

                    gsqldaPortals.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Portals WHERE RedBr = @RedBr", gsqlConnection)
                    Dim paramDeleteRedBr As SqlParameter = gsqldaPortals.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    paramDeleteRedBr.SourceColumn = "RedBr"
                    paramDeleteRedBr.SourceVersion = DataRowVersion.Original


                    ' The trailing SELECT reads back the row just inserted via SCOPE_IDENTITY, and
                    ' the adapter copies that returned row into the DataRow, so the new RedBr
                    ' appears locally after Update; for example, if the database assigns identity
                    ' 42, the row's RedBr becomes 42.
                    gsqldaPortals.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Portals (Name, Network, Com, IP, Port, ResponseTime) VALUES (@Name, @Network, @Com, @IP, @Port, @ResponseTime); SELECT * FROM Portals WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaPortals.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaPortals.InsertCommand.Parameters.Add("@Network", SqlDbType.Bit, 1, "Network")
                    gsqldaPortals.InsertCommand.Parameters.Add("@Com", SqlDbType.NVarChar, 5, "Com")
                    gsqldaPortals.InsertCommand.Parameters.Add("@IP", SqlDbType.NVarChar, 40, "IP")
                    gsqldaPortals.InsertCommand.Parameters.Add("@Port", SqlDbType.Int, 4, "Port")
                    gsqldaPortals.InsertCommand.Parameters.Add("@ResponseTime", SqlDbType.Int, 4, "ResponseTime")
            End Select
            ' Reaching here means only that the adapter objects were built; nothing has been read
            ' from the database yet.
            Return True
        Catch ex As Exception
            ' The log entry is the method name followed by the exception message; the stack trace
            ' is not recorded.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the Printers adapters in the same pattern as fnSetdaPortals, for the Printer and Fire
    ''' columns, and then loads gdtPrinters.
    ''' </summary>
    Friend Function fnSetdaPrinters() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    gaccdaPrinters = New OleDbDataAdapter("SELECT * FROM Printers", gaccConnection)
                    ' As with Portals, the Access parameters must follow the order Printer, Fire,
                    ' RedBr to match the ? marks.
                    gaccdaPrinters.UpdateCommand = New OleDbCommand("UPDATE Printers SET Printer = ?, Fire = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaPrinters.UpdateCommand.Parameters.Add("@Printer", OleDbType.VarWChar, 255, "Printer")
                    gaccdaPrinters.UpdateCommand.Parameters.Add("@Fire", OleDbType.Boolean, 1, "Fire")
                    Dim paramRedBrAcc As OleDbParameter = gaccdaPrinters.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    paramRedBrAcc.SourceColumn = "RedBr"
                    paramRedBrAcc.SourceVersion = DataRowVersion.Original

                    gaccdaPrinters.DeleteCommand = New OleDbCommand("DELETE FROM Printers WHERE RedBr = ?", gaccConnection)
                    Dim paramDeleteRedBrAcc As OleDbParameter = gaccdaPrinters.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                    paramDeleteRedBrAcc.SourceColumn = "RedBr"
                    paramDeleteRedBrAcc.SourceVersion = DataRowVersion.Original

                    ' The Access insert returns no row, so RedBr of a newly added printer row is
                    ' not read back after Update.
                    gaccdaPrinters.InsertCommand = New OleDbCommand("INSERT INTO Printers (Printer, Fire) VALUES (?, ?)", gaccConnection)
                    gaccdaPrinters.InsertCommand.Parameters.Add("@Printer", OleDbType.VarWChar, 255, "Printer")
                    gaccdaPrinters.InsertCommand.Parameters.Add("@Fire", OleDbType.Boolean, 1, "Fire")
                Case "SQL"
                    gsqldaPrinters = New SqlClient.SqlDataAdapter("SELECT * FROM Printers", gsqlConnection)
                    gsqldaPrinters.UpdateCommand = New SqlClient.SqlCommand("UPDATE Printers SET Printer = @Printer, Fire = @Fire WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaPrinters.UpdateCommand.Parameters.Add("@Printer", SqlDbType.NVarChar, 255, "Printer")
                    gsqldaPrinters.UpdateCommand.Parameters.Add("@Fire", SqlDbType.Bit, 1, "Fire")
                    Dim paramRedBr As SqlParameter = gsqldaPrinters.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    paramRedBr.SourceColumn = "RedBr"
                    paramRedBr.SourceVersion = DataRowVersion.Original

                    gsqldaPrinters.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Printers WHERE RedBr = @RedBr", gsqlConnection)
                    Dim paramDeleteRedBr As SqlParameter = gsqldaPrinters.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                    paramDeleteRedBr.SourceColumn = "RedBr"
                    paramDeleteRedBr.SourceVersion = DataRowVersion.Original

                    ' SCOPE_IDENTITY returns the identity from this same scope, so the SELECT
                    ' returns the printer row just inserted.
                    gsqldaPrinters.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Printers (Printer, Fire) VALUES (@Printer, @Fire);  SELECT * FROM Printers WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaPrinters.InsertCommand.Parameters.Add("@Printer", SqlDbType.NVarChar, 255, "Printer")
                    gsqldaPrinters.InsertCommand.Parameters.Add("@Fire", SqlDbType.Bit, 1, "Fire")
            End Select
            ' The table name is set before the fill, taken from garrTableNames by the Printers
            ' enum index.
            gdtPrinters.TableName = garrTableNames(enumTableNames.Printers)
            ' Both adapters are passed, but only the one for the current gstrDBType is set by this
            ' call; a fill failure returns False without a log entry here.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtPrinters, gaccdaPrinters, gsqldaPrinters) Then Return False
            Return True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            ' Any exception during adapter setup or the fill lands here and returns False after
            ' logging.
            Return False
        End Try
    End Function

End Module
