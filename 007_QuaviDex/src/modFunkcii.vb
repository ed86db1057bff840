Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' Funkcii samo na serverot: log datotekata, sistemskite nastani i nastanite od kontrolerite
''' (mesecnata baza), polnenje i zapisuvanje na tabelite. Zaednickite funkcii so klientot se vo
''' modFunkciiZaednicki.vb.
''' </summary>
Partial Module modFunkcii

    Private ReadOnly objLogLock As New Object
    Private ReadOnly objEventsLock As New Object

    ''' <summary>Red vo log datotekata (gstrLogFile) so vremeto na zapisot.</summary>
    Friend Sub subWriteLog(ByVal strTekst As String)
        Try
            SyncLock objLogLock
                File.AppendAllText(gstrLogFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & ", " & strTekst & vbCrLf)
            End SyncLock
        Catch
        End Try
    End Sub

    ''' <summary>Zapis vo SystemEvents na mesecnata baza (vremeto go dava bazata).</summary>
    Friend Sub subWriteSistemEvent(ByVal intItemRedBr As Integer, ByVal intEvent As Integer, ByVal intOperator As Integer, ByVal strDetail1 As String, ByVal strOperatorName As String)
        Try
            SyncLock objEventsLock
                Dim cmdInsert As IDbCommand
                Select Case gstrDBType
                    Case "Access"
                        cmdInsert = gaccdaSystemEventsWrite.InsertCommand
                    Case Else
                        cmdInsert = gsqldaSystemEventsWrite.InsertCommand
                End Select
                CType(cmdInsert.Parameters(0), IDataParameter).Value = intItemRedBr
                CType(cmdInsert.Parameters(1), IDataParameter).Value = intEvent
                CType(cmdInsert.Parameters(2), IDataParameter).Value = intOperator
                CType(cmdInsert.Parameters(3), IDataParameter).Value = Left(If(strDetail1, ""), 50)
                CType(cmdInsert.Parameters(4), IDataParameter).Value = Left(If(strOperatorName, ""), 20)
                cmdInsert.ExecuteNonQuery()
            End SyncLock
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intEvent.ToString & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Nastan od kontrolerot vo Nastani na mesecnata baza. Koga ke pocne nov mesec, pred zapisot
    ''' se otvora novata mesecna baza (kopija od Nastani.accdb).
    ''' </summary>
    Friend Function fnWriteEvent(ByVal dateVreme As Date, ByVal intController As Integer, ByVal intKorisnik As Integer, ByVal intNastan As Integer, ByVal intVrata As Integer,
                                 ByVal uintID As UInteger, ByVal intCitac As Integer, ByVal intFI As Integer, ByVal intFO As Integer) As Boolean
        Try
            SyncLock objEventsLock
                If gstrDBType = "Access" AndAlso Format(Now, "yyyy MM") <> gstrDBNastani Then subOtvoriMesecnaBaza()
                Dim cmdInsert As IDbCommand
                Select Case gstrDBType
                    Case "Access"
                        cmdInsert = gaccdaNastaniWrite.InsertCommand
                    Case Else
                        cmdInsert = gsqldaNastaniWrite.InsertCommand
                End Select
                Dim arrVrednosti() As Object = {dateVreme, intNastan, intController, intKorisnik, CLng(uintID), intVrata, intCitac, intFI, intFO}
                For i As Integer = 0 To arrVrednosti.Length - 1
                    CType(cmdInsert.Parameters(i), IDataParameter).Value = arrVrednosti(i)
                Next
                cmdInsert.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Gi zatvora vrskite kon stariot mesec i gi otvora kon bazata na tekovniot mesec.</summary>
    Private Sub subOtvoriMesecnaBaza()
        gaccConnectionNastaniWrite.Close()
        gaccConnectionSystemEventsWrite.Close()
        gstrDBNastani = Format(Now, "yyyy MM")
        gstrDBSystemEvents = gstrDBNastani
        Dim strNastaniPath As String = gstrDatabasePath & gstrDBNastani & ".accdb"
        If Not File.Exists(strNastaniPath) Then File.Copy(gstrDatabasePath & "Nastani.accdb", strNastaniPath)
        gaccConnectionNastaniWrite.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastaniPath & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
        gaccConnectionSystemEventsWrite.ConnectionString = gaccConnectionNastaniWrite.ConnectionString
        subSetdaNastaniWrite()
        subSetdaSystemEventsWrite()
        gaccConnectionNastaniWrite.Open()
        gaccConnectionSystemEventsWrite.Open()
    End Sub

    ''' <summary>
    ''' Ja polni tabelata; pri prvoto polnenje kolonite za datum dobivaat DateTimeMode Utc (vo bazata
    ''' vremeto e GMT, klientite go gledaat vo svoeto lokalno vreme).
    ''' </summary>
    Friend Function fnDatabaseFill_With_UTC_DateTime(ByRef dtTabela As DataTable, ByRef accda As OleDbDataAdapter, ByRef sqlda As SqlDataAdapter) As Boolean
        Try
            Dim daX As Common.DbDataAdapter = If(gstrDBType = "Access", CType(accda, Common.DbDataAdapter), sqlda)
            If dtTabela.Columns.Count = 0 Then
                Dim dtPrivremena As New DataTable
                daX.Fill(dtPrivremena)
                For Each dcX As DataColumn In dtPrivremena.Columns
                    Dim dcNova As New DataColumn(dcX.ColumnName, dcX.DataType)
                    If dcX.DataType Is GetType(Date) Then dcNova.DateTimeMode = DataSetDateTime.Utc
                    dtTabela.Columns.Add(dcNova)
                Next
                dtTabela.BeginLoadData()
                For Each rowX As DataRow In dtPrivremena.Rows
                    dtTabela.LoadDataRow(rowX.ItemArray, True)
                Next
                dtTabela.EndLoadData()
            Else
                daX.Fill(dtTabela)
            End If
            Return True
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & dtTabela.TableName & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    Friend Sub subDatabaseFill(ByRef dtTabela As DataTable, ByRef accda As OleDbDataAdapter, ByRef sqlda As SqlDataAdapter)
        fnDatabaseFill_With_UTC_DateTime(dtTabela, accda, sqlda)
    End Sub

    ''' <summary>
    ''' Gi zapisuva promenite na tabelata vo bazata. Access ne go vrakja RedBr na novite redovi, pa
    ''' tabelata povtorno se polni (povikuvacite go baraat noviot red po ime).
    ''' </summary>
    Friend Sub subDatabaseUpdate(ByRef dtTabela As DataTable, ByRef accda As OleDbDataAdapter, ByRef sqlda As SqlDataAdapter)
        Try
            Select Case gstrDBType
                Case "Access"
                    Dim blnImaNovi As Boolean = Not IsNothing(dtTabela.GetChanges(DataRowState.Added))
                    Dim arrNovi() As DataRow = dtTabela.Select("", "", DataViewRowState.Added)
                    accda.Update(dtTabela)
                    If blnImaNovi Then
                        ' samo novite redovi se citaat povtorno (so nivniot RedBr); ostanatite gi zadrzuvaat runtime kolonite
                        If dtTabela.PrimaryKey.Length = 0 Then arrNovi = dtTabela.Select()
                        For Each dr As DataRow In arrNovi : dtTabela.Rows.Remove(dr) : Next
                        Dim dtProcitani As DataTable = dtTabela.Clone
                        accda.Fill(dtProcitani)
                        For Each dr As DataRow In dtProcitani.Rows
                            If dtTabela.PrimaryKey.Length = 0 OrElse IsNothing(dtTabela.Rows.Find(dtProcitani.PrimaryKey.Select(Function(c) dr(c)).ToArray)) Then dtTabela.ImportRow(dr)
                        Next
                    End If
                Case Else
                    sqlda.Update(dtTabela)
            End Select
            ' datumot na promenata na tabelata (klientot ja vcituva povtorno namesto od kesot); Users si gi vodi svoite
            Dim intTabela As Integer = Array.IndexOf(garrTableNames, dtTabela.TableName)
            If intTabela >= 0 AndAlso intTabela <> enumTableNames.Users Then garrTablesDate(intTabela) = Now.ToOADate : fnWriteTableChangeDateToFile()
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & dtTabela.TableName & ", Exception: ," & ex.Message)
            dtTabela.RejectChanges()
        End Try
    End Sub

    ''' <summary>Racnite nastani (NastaniManual) na mesecnite bazi: bez povtorno polnenje.</summary>
    Friend Sub subDatabaseUpdateNastaniManual(ByRef dtTabela As DataTable, ByRef accda As OleDbDataAdapter, ByRef sqlda As SqlDataAdapter)
        Try
            Select Case gstrDBType
                Case "Access"
                    accda.Update(dtTabela)
                Case Else
                    sqlda.Update(dtTabela)
            End Select
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Redovite na Doors, FI i FO gi nosat i sostojbite sto gi javil kontrolerot (DoorStatus,
    ''' LockStatus, Alarm, Status): nova sostojba gi pomestuva nivnite datumi na promena, pa
    ''' sledna najava na klientot gi zema od serverot, a ne od kesot so starite sostojbi.
    ''' </summary>
    Friend Sub subStatesChanged()
        For intTabela As Integer = enumTableNames.Doors To enumTableNames.FO
            garrTablesDate(intTabela) = Now.ToOADate
        Next
    End Sub

    ''' <summary>Datumite na poslednite promeni na tabelite (garrTablesDate), eden red po tabela.</summary>
    Friend Function fnWriteTableChangeDateToFile() As Boolean
        Try
            File.WriteAllLines(gstrDatabasePath & "TablesDate.txt", garrTablesDate.Select(Function(d) d.ToString(Globalization.CultureInfo.InvariantCulture)))
            Return True
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Fotografijata na korisnikot vo UserPhotos\RedBr.jpg pokraj programata.</summary>
    Friend Sub subSaveFotoToFile(ByVal arrFoto() As Byte, ByVal intRedBr As Integer)
        Try
            Dim strPapka As String = My.Application.Info.DirectoryPath & "\UserPhotos\"
            Directory.CreateDirectory(strPapka)
            File.WriteAllBytes(strPapka & intRedBr.ToString & ".jpg", arrFoto)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>Obratno od fnCalAddress: tri bajti vo serijskiot broj "XX-YY-ZZ-WWW".</summary>
    Friend Function fnBytesArrayToSerial(ByVal sifra1 As Byte, ByVal sifra2 As Byte, ByVal sifra3 As Byte) As String
        Dim intXX As Integer = sifra1 >> 1
        Dim intYY As Integer = ((sifra1 And 1) << 3) Or (sifra2 >> 5)
        Dim intZZ As Integer = sifra2 And &H1F
        Return intXX.ToString("00") & "-" & intYY.ToString("00") & "-" & intZZ.ToString("00") & "-" & CInt(sifra3).ToString("000")
    End Function

    Friend Function RemoveDuplicates(ByVal arrX() As String) As String()
        Return arrX.Distinct.ToArray
    End Function

    ''' <summary>
    ''' Watchdog na serverot: intSekundi e vremeto do sledniot znak (255 pri zatvoranje).
    ''' </summary>
    Friend Sub subWatchDog(ByVal intSekundi As Integer)
        subWriteLog("WatchDog, " & intSekundi.ToString)
    End Sub

End Module
