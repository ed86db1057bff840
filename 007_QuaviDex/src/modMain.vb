Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Threading

''' <summary>
''' Startot na serverot (pred frmMain_Load): pateki, log, NSistem i nacinot na bazata, vrskite,
''' migraciite sto gi bara verzijata na bazata, licencata i AES kluchot na sesiite. Tuka se i
''' globalnite za izvestaite i T&amp;A presmetkata.
''' </summary>
Module modMain

    ''' <summary>Licencata od datoteka; bez nea serverot raboti vo Free nacin.</summary>
    Friend SoftwareLicense As New stLicense
    ''' <summary>Znak deka NSistem e vekje popravana eden pat (frmMain_Load).</summary>
    Friend gstrRepairSistemDB_1 As String
    ''' <summary>Tekstovite na izvestaite (klucevi so jazikot na krajot).</summary>
    Friend loRM As Resources.ResourceManager = My.Resources.ResourceManager

    ''' <summary>Kolonite na TAShort: Korisnik i kodovite 1-13 na Raboteno.</summary>
    Friend ReadOnly strVreminja() As String = {"Korisnik", "Worked", "Early", "Late", "LateBreak", "Missing", "MissingIn", "MissingOut", "OfficialLeave",
                                               "Overtime", "OvertimeOfficial", "Private", "StayAfter", "Pauza"}
    ''' <summary>Odsustvata, kodovi 2001-2004.</summary>
    Friend ReadOnly strVreminjaOdsastva() As String = {"AbsentSeek", "AbsentOfficial", "AbsentVacation", "AbsentNotPaid"}

    ''' <summary>Go podgotvuva serverot; False koga NSistem ne moze da se procita.</summary>
    Friend Function fnStartServer() As Boolean
        Try
            gstrDatabasePath = My.Application.Info.DirectoryPath & "\Database\"
            gstrLogFile = My.Application.Info.DirectoryPath & "\MELNEZO Server.log"
            gstrRepairSistemDB_1 = gstrDatabasePath & "RepairSistemDB_1"

            AESKEY = New Byte(15) {}
            Using rng As New RNGCryptoServiceProvider
                rng.GetBytes(AESKEY)
            End Using

            ' nacinot na bazata i delovite na SQL vrskata se vo Sistem na NSistem.accdb
            Dim dtSistemAccess As New DataTable
            Using accConn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & gstrDatabasePath & "NSistem.accdb;Jet OLEDB:Database Password=<database-password>")
                Using accda As New OleDbDataAdapter("SELECT * FROM Sistem", accConn)
                    accda.Fill(dtSistemAccess)
                End Using
            End Using
            gstrDBType = "Access"
            For Each rowX As DataRow In dtSistemAccess.Rows
                Dim strVrednost As String = rowX("Value1").ToString
                Select Case rowX("Parameter").ToString
                    Case "DBType" : gstrDBType = strVrednost
                    Case "DataSource_S" : gstSQLDatabase.DataSource_STRING = strVrednost
                    Case "DataSource" : gstSQLDatabase.DataSource = strVrednost
                    Case "SQLServerPort_S" : gstSQLDatabase.Port_STRING = strVrednost
                    Case "SQLServerPort" : gstSQLDatabase.Port = strVrednost
                    Case "AttachDbFilename_S" : gstSQLDatabase.AttachDbFilename_STRING = strVrednost
                    Case "AttachDbFilename" : gstSQLDatabase.AttachDbFilename = strVrednost
                    Case "InitialCatalog_S" : gstSQLDatabase.InitialCatalog_STRING = strVrednost
                    Case "InitialCatalog" : gstSQLDatabase.InitialCatalog = strVrednost
                    Case "IntegratedSecurity_S" : gstSQLDatabase.IntegratedSecurity_STRING = strVrednost
                    Case "IntegratedSecurity" : gstSQLDatabase.IntegratedSecurity = strVrednost
                    Case "ConnectTimeout_S" : gstSQLDatabase.ConnectTimeout_STRING = strVrednost
                    Case "ConnectTimeout" : gstSQLDatabase.ConnectTimeout = strVrednost
                    Case "UserInstance_S" : gstSQLDatabase.UserInstance_STRING = strVrednost
                    Case "UserInstance" : gstSQLDatabase.UserInstance = strVrednost
                    Case "Trusted_Connection_S" : gstSQLDatabase.Trusted_Connection_STRING = strVrednost
                    Case "Trusted_Connection" : gstSQLDatabase.Trusted_Connection = strVrednost
                    Case "DBUser_S" : gstSQLDatabase.DBUser_STRING = strVrednost
                    Case "DBUser" : gstSQLDatabase.DBUser = strVrednost
                    Case "DBPassword_S" : gstSQLDatabase.DBPassword_STRING = strVrednost
                    Case "DBPassword" : gstSQLDatabase.DBPassword = strVrednost
                End Select
            Next

            subSetirajConnectionString()
            ' SQL: gsqlConnection i gsqlConnectionWrite gi otvora frmMain_Load
            If gstrDBType = "Access" Then gaccConnection.Open()

            gdtSistem = New DataTable
            fnSetdaSistem()
            If Not fnDatabaseFill_With_UTC_DateTime(gdtSistem, gaccdaSistem, gsqldaSistem) Then Return False
            gdtSistem.TableName = garrTableNames(enumTableNames.Sistem)

            ' datumite na poslednite promeni na tabelite (fnWriteTableChangeDateToFile)
            Dim strTablesDate As String = gstrDatabasePath & "TablesDate.txt"
            If IO.File.Exists(strTablesDate) Then
                Dim arrRedovi() As String = IO.File.ReadAllLines(strTablesDate)
                For i As Integer = 0 To Math.Min(arrRedovi.Length, garrTablesDate.Length) - 1
                    Double.TryParse(arrRedovi(i), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, garrTablesDate(i))
                Next
            End If
            Return True
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>True koga ne raboti nitu T&amp;A presmetka nitu zakazanite zadaci.</summary>
    Friend Function fnTACalc_And_SchTasks_ThreadsAreOFF() As Boolean
        With frmKomunikacija
            Return (IsNothing(.threadTACalculation) OrElse Not .threadTACalculation.IsAlive) AndAlso
                   (IsNothing(.threadScheduledTasks) OrElse Not .threadScheduledTasks.IsAlive)
        End With
    End Function

    ''' <summary>T&amp;A presmetka za periodot, mesec po mesec (subCalculateTA raboti vo eden mesec).</summary>
    Friend Sub CreateXML_TACalculation(ByVal dateOd As Date, ByVal dateDo As Date)
        Try
            Dim dateDen As Date = dateOd.Date
            Do While dateDen <= dateDo.Date
                Dim dateKrajMesec As Date = New Date(dateDen.Year, dateDen.Month, 1).AddMonths(1).AddDays(-1)
                If dateKrajMesec > dateDo.Date Then dateKrajMesec = dateDo.Date
                subCalculateTA(dateDen, dateKrajMesec)
                dateDen = dateKrajMesec.AddDays(1)
            Loop
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Module
