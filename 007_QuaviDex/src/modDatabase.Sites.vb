' Builds the Sites data adapter for either Access through OleDb or SQL Server through SqlClient,
' as chosen by gstrDBType, and fills the shared gdtSites table with it. Both branches set matching
' update, delete and insert commands keyed on RedBr. After the fill, the table gets its primary
' key and an in-memory FireState column. The adapters, connections and table are module-wide, so
' the chosen connection must already be set before this runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Partial Module modDatabase

    ''' <summary>
    ''' Returns True only when the adapter setup, the fill and the column setup all finish; any
    ''' exception is logged and gives False.
    ''' </summary>
    Friend Function fnSetdaSites() As Boolean
        Try

            Select Case gstrDBType

                Case "Access"

                    gaccdaSites = New OleDbDataAdapter("SELECT * FROM Sites", gaccConnection)
                    ' OleDb matches the ? placeholders by position, not by name, so parameters
                    ' must be added in the same order as the ? marks appear.
                    gaccdaSites.UpdateCommand = New OleDbCommand("UPDATE Sites SET [Name] = ?, GlobalFire = ?, MusterReaders = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaSites.UpdateCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaSites.UpdateCommand.Parameters.Add("@GlobalFire", OleDbType.Boolean, 1, "GlobalFire")
                    gaccdaSites.UpdateCommand.Parameters.Add("@MusterReaders", OleDbType.VarWChar, -1, "MusterReaders")
                    ' RedBr reads the Original row version, so the WHERE clause matches the row as
                    ' it was loaded even if its key was changed in memory.
                    With gaccdaSites.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    gaccdaSites.DeleteCommand = New OleDbCommand("DELETE FROM Sites WHERE RedBr = ?", gaccConnection)
                    With gaccdaSites.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' RedBr is left out so the database assigns it; unlike the SQL branch, no
                    ' query reads the new key back into the row.
                    gaccdaSites.InsertCommand = New OleDbCommand("INSERT INTO Sites ([Name], GlobalFire, MusterReaders) VALUES (?, ?, ?)", gaccConnection)
                    gaccdaSites.InsertCommand.Parameters.Add("@Name", OleDbType.VarWChar, 30, "Name")
                    gaccdaSites.InsertCommand.Parameters.Add("@GlobalFire", OleDbType.Boolean, 1, "GlobalFire")
                    gaccdaSites.InsertCommand.Parameters.Add("@MusterReaders", OleDbType.VarWChar, -1, "MusterReaders")
                Case "SQL"

                    'Sites
                    gsqldaSites = New SqlDataAdapter("SELECT * FROM Sites", gsqlConnection)
                    gsqldaSites.UpdateCommand = New SqlCommand("UPDATE Sites SET Name = @Name, GlobalFire = @GlobalFire, MusterReaders = @MusterReaders WHERE RedBr = @RedBr" _
                                , gsqlConnection)
                    gsqldaSites.UpdateCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaSites.UpdateCommand.Parameters.Add("@GlobalFire", SqlDbType.Bit, 1, "GlobalFire")
                    ' Size -1 maps to nvarchar(max), so MusterReaders has no length limit here,
                    ' while Name is capped at 30.
                    gsqldaSites.UpdateCommand.Parameters.Add("@MusterReaders", SqlDbType.NVarChar, -1, "MusterReaders")
                    With gsqldaSites.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    gsqldaSites.DeleteCommand = New SqlCommand("DELETE FROM Sites WHERE RedBr = @RedBr", gsqlConnection)
                    With gsqldaSites.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' The trailing SELECT with SCOPE_IDENTITY() returns the inserted row, so the
                    ' adapter can copy the generated RedBr back into the DataRow.
                    gsqldaSites.InsertCommand = New SqlCommand("INSERT INTO Sites (Name, GlobalFire, MusterReaders) VALUES (@Name, @GlobalFire, @MusterReaders); " & _
                                                               "SELECT * FROM Sites WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaSites.InsertCommand.Parameters.Add("@Name", SqlDbType.NVarChar, 30, "Name")
                    gsqldaSites.InsertCommand.Parameters.Add("@GlobalFire", SqlDbType.Bit, 1, "GlobalFire")
                    gsqldaSites.InsertCommand.Parameters.Add("@MusterReaders", SqlDbType.NVarChar, -1, "MusterReaders")
            End Select

            ' The table name is set before the fill, so the fill targets the table name from
            ' garrTableNames.
            gdtSites.TableName = garrTableNames(enumTableNames.Sites)
            ' Both adapters are passed. If the fill fails, the method returns before the key or
            ' the FireState column is set up.
            If Not fnDatabaseFill_With_UTC_DateTime(gdtSites, gaccdaSites, gsqldaSites) Then
                Return False
            End If

            ' This runs after the fill so that the RedBr column already exists; it lets rows be
            ' looked up by RedBr.
            gdtSites.PrimaryKey = New DataColumn() {gdtSites.Columns("RedBr")}
            ' FireState is not in the SELECT or any adapter command, so it is never saved. A site
            ' added later gets FireStateUnknown in fnSiteAdd.
            gdtSites.Columns.Add("FireState", Type.GetType("System.Byte"))
            With gdtSites
                ' Only rows loaded by this fill get a starting FireState here.
                For Each row As DataRow In .Rows
                    row.Item("FireState") = Site_FireState.FireStateUnknown
                Next
            End With

            Return True

        Catch ex As Exception
            ' The log entry gives the method name followed by the exception message.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Module
