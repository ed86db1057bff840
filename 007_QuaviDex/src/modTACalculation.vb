' Computes time-and-attendance results over a date range for the users of each workgroup that has
' entry readers. It loads users, workgroups, holidays and shifts, then loads each workgroup's
' reader events (Nastani). Each user's punches are walked day by day through a state machine that
' splits the shift into worked, early, late, break, leave, missing and overtime minutes, and
' stamps every punch it classifies with a TAEvent code. The minutes collect in the module-level
' stRaboteno arrays, indexed by day of month, and are then copied into MasterDetails, Raboteno and
' Smeni rows; subZatvoriTabeli writes the changed tables back once per workgroup. The methods
' share module fields rather than passing values, so the call order in subCalculateTA matters, and
' on Access a shift that crosses a month boundary is read from the neighbouring monthly event
' file.
Imports System.Globalization

Module modTACalculation

   ''' <summary>
   ''' Values of the Nastan column that the day walk treats specially; only rows with Nastan between
   ''' 20 and 50 are ever loaded, so other event numbers never reach the calculation.
   ''' </summary>
   Public Enum RegisteredEvent
      ShiftStart = 40
      ShiftEnd = 41
      BreakStart = 42
      BreakEnd = 43
      OficialLeave = 45
      OficialReturn = 47
      PrivateLeave = 46
      PrivateReturn = 48
   End Enum

#Region "Variable Declaration"

   ''' <summary>
   ''' Access path of the monthly event file. subCalculateTA sets it to the month of the start date,
   ''' and subOtvoriBazi later overwrites it with the previous-month and next-month paths after it
   ''' has used it for the current-month connection.
   ''' </summary>
   Private strNastaniFile As String
   ''' <summary>
   ''' Scratch filter string for DataTable.Select calls; subCalculateDay also reuses it as the loop
   ''' variable over a holiday's workgroup list.
   ''' </summary>
   Private Q As String
   ''' <summary>
   ''' Module-wide loop counters shared by several methods; a method here must not expect X or Y to
   ''' keep its value across a call to another method of this module.
   ''' </summary>
   Private X, Y As Integer

   ''' <summary>
   ''' Connections to the previous-month and next-month Access event files; subOtvoriBazi sets their
   ''' connection strings only when those files exist.
   ''' </summary>
   Private accConnectionNastaniPrethMesec As New System.Data.OleDb.OleDbConnection
   Private accConnectionNastaniSledenMesec As New System.Data.OleDb.OleDbConnection
   Private accdaNastaniPrethMesec As System.Data.OleDb.OleDbDataAdapter
   Private accdaNastaniNaredenMesec As System.Data.OleDb.OleDbDataAdapter

   ''' <summary>
   ''' Working tables for one workgroup: subOtvoriTabeli fills them, the day calculation edits them
   ''' in memory, and subZatvoriTabeli writes them back and sets them to Nothing.
   ''' </summary>
   Private dtMNastani, dtRaboteno, dtSmeni, dtOdastva, dtPrevMonth, dtNextMonth, dtMaster As DataTable
   ''' <summary>
   ''' Every shift from the Shifts table, built by subPopolniListaSmeni; per-workgroup views are
   ''' taken through FindShift_By_Workgroup, which reads intWorkgroup.
   ''' </summary>
   Private listShifts As New List(Of stShift)
   ''' <summary>
   ''' The shift matched for the day being calculated, with all its times moved onto that day.
   ''' subZapisiMaster reads it right after subCalculateDay, so it must still hold the same day's
   ''' shift then. Being a structure, assignment copies its fields, but the WD list is shared with
   ''' the entry in listShifts.
   ''' </summary>
   Private stTodayShift As New stShift
   ''' <summary>
   ''' Per-day results for the current user, each array indexed by day of month 1 to 31, with
   ''' minutes as whole numbers.
   ''' </summary>
   Private stRaboteno As New stVreminja
   ''' <summary>
   ''' Indices 1 to 7 follow Weekday with Monday first (1 is Monday, 7 is Sunday); an entry stays
   ''' True only when no shift of the current workgroup works that weekday.
   ''' </summary>
   Private blnWeeklyOff(7) As Boolean
   ''' <summary>
   ''' blnHasPrevMonth and blnHasNextMonth say whether the neighbouring monthly Access files were
   ''' found; blnHasPreviousDayStart says whether any shift of the current workgroup accepts its
   ''' start punch on the evening before.
   ''' </summary>
   Private blnHasPrevMonth, blnHasNextMonth, blnHasPreviousDayStart As Boolean
   ''' <summary>
   ''' Loop variable for the For Each loops over shifts; it is kept at module level, so it holds
   ''' whichever shift was enumerated last.
   ''' </summary>
   Private stShiftX As stShift
   Private intWorkgroup As Integer
   ''' <summary>
   ''' Time of the previous punch in the day walk; after the start punch it becomes the point from
   ''' which the next gap is measured, for example the shift Start when the user arrived early.
   ''' </summary>
   Private dateNastanPreth As Date
   ''' <summary>
   ''' Time of the punch being processed; it can be pulled forward to the break end or back to the
   ''' previous time before gaps are measured.
   ''' </summary>
   Private dateNastanSega As Date
   Private intEventSega As Integer
   ''' <summary>
   ''' True when the current punch counts as an entry and False when it counts as an exit; it is
   ''' decided per punch from the reader number.
   ''' </summary>
   Private blnVlaga As Boolean
   ''' <summary>
   ''' Current Sostojba of the day walk; 0 means no start punch has been matched yet.
   ''' </summary>
   Private intState As Integer
   ''' <summary>
   ''' Reader of the current punch, kept at module level because the List.Exists predicate
   ''' FindLeaveReader_By_RedBr takes only the list element as its argument.
   ''' </summary>
   Private intLeaveReader As Integer
   ''' <summary>
   ''' Common SELECT prefix for event rows; callers append a comma-separated reader list and "))" to
   ''' close both the IN list and the Citac clause, so a reader list of "3, 1, 2" gives "(Citac IN
   ''' (3, 1, 2))".
   ''' </summary>
   Private Const strSQL1 As String = "SELECT RedBr, Vreme, Korisnik, Nastan, Citac, TAEvent FROM Nastani WHERE (Nastan BETWEEN 20 AND 50) AND (Citac IN ("
   ''' <summary>
   ''' DataTable filter over entry readers only, such as "(Citac IN (5, 6, 1))"; it restricts which
   ''' punches can count as a shift start.
   ''' </summary>
   Private strSQLFindReader As String
   ''' <summary>
   ''' Reader numbers from the workgroup's ReadersIn column, with reader 1 appended.
   ''' </summary>
   Private listInReaders As List(Of Integer)
   ''' <summary>
   ''' Set when the user has already taken the break window's break on this day; the break end is
   ''' then kept in the local dateEnd of subCalculateDay.
   ''' </summary>
   Private blnBilNaPauza As Boolean
   ''' <summary>
   ''' Alias to one of the stRaboteno arrays while subZapisiVreminja copies it into a Raboteno row.
   ''' </summary>
   Private tsX() As Integer
   ''' <summary>
   ''' True when the workgroup has no exit readers; punches on other readers then alternate between
   ''' entry and exit.
   ''' </summary>
   Private blnNoExitReader As Boolean

   ''' <summary>
   ''' States of the day walk. POCNAL follows the start punch, VNATRE_E follows an entry, NA_PAUZA
   ''' follows a break exit, SLUZBENO_lZLEGOL follows Nastan 45, PRIVATNO_IZLEGOL follows Nastan 46,
   ''' NEOPRAVDANO_IZLEGOL follows other exits, and KRAJ ends the day's loop.
   ''' </summary>
   Private Enum Sostojba
      GO_NEMA = 0
      POCNAL = 1
      VNATRE_E = 2
      NA_PAUZA = 3
      SLUZBENO_lZLEGOL = 4
      PRIVATNO_IZLEGOL = 5
      NEOPRAVDANO_IZLEGOL = 6
      KRAJ = 7
   End Enum

   ''' <summary>
   ''' Classification codes written into the TAEvent column of each punch the walk labels;
   ''' subZatvoriTabeli saves them back to the event tables.
   ''' </summary>
   Private Const TAEShiftStart As Integer = 1001
   Private Const TAEShiftEnd As Integer = 1002
   Private Const TAELateShiftStart As Integer = 1003
   Private Const TAEExit As Integer = 1004
   Private Const TAEExitNoEnter As Integer = 1005
   Private Const TAEEnterNoExit As Integer = 1006
   Private Const TAEEnter As Integer = 1007
   Private Const TAEOfficialExit As Integer = 1008
   Private Const TAEBackFromOfficialLeave As Integer = 1009
   Private Const TAEPrivateExit As Integer = 1010
   Private Const TAEBackFromPrivateLeave As Integer = 1011
   Private Const TAEBreak As Integer = 1012
   Private Const TAEBreakEnd As Integer = 1013
   Private Const TAELateFromBreak As Integer = 1014
   Private Const TAEOvertimeEnd As Integer = 1015
   Private Const TAEEarlyLeave As Integer = 1016

   Private strGodina, strMesec As String
   Private intGodina, intMesec As Integer
   ''' <summary>
   ''' Marker values stored in the MasterDetails HalfDay, WeeklyOff and Absent columns; NoData means
   ''' the column does not apply to that day.
   ''' </summary>
   Private Const HalfDay_Absent As Integer = 202
   Private Const HalfDay_Half As Integer = 201
   Private Const NoData As Integer = 200
   Private Const WeeklyOff As Integer = 203
   Private Const PublicHoliday As Integer = 204

   ''' <summary>
   ''' Taken from the workgroup's TACodes column; when True, only punches with Nastan 40 can start a
   ''' shift.
   ''' </summary>
   Private blnUseTACodes As Boolean

#End Region

#Region "TA Calculation"

   ''' <summary>
   ''' Main Access database with Users, Workgroups, HolidaysTA and Shifts. Its connection string is
   ''' set on each run of subCalculateTA, once gstrDatabasePath is known.
   ''' </summary>
   Private accConnectionTA As New OleDb.OleDbConnection
   ''' <summary>
   ''' Connection for every table when the database is not Access, including events, because that
   ''' layout keeps all months in one database.
   ''' </summary>
   Private sqlConnectionTA As SqlClient.SqlConnection
   ''' <summary>
   ''' Holiday rows with Mesec, Den and a comma-separated Workgroups list; subCalculateDay reads
   ''' them to give a day code group 36.
   ''' </summary>
   Private dtHolidaysTA As New DataTable
   Private dtShifts As New DataTable
   ''' <summary>
   ''' Connection to the current month's Access event file, which also holds Raboteno, Smeni,
   ''' Odsastva and MasterDetails for that month; subOtvoriBazi sets it.
   ''' </summary>
   Private accConnectionNastaniTA As New OleDb.OleDbConnection
   Private accdaNastaniTA As OleDb.OleDbDataAdapter
   Private sqldaNastaniTA As SqlClient.SqlDataAdapter
   Private accdaRaboteno As OleDb.OleDbDataAdapter
   Private sqldaRaboteno As SqlClient.SqlDataAdapter
   Private accdaSmeni As OleDb.OleDbDataAdapter
   Private sqldaSmeni As SqlClient.SqlDataAdapter
   Private accdaOdsastva As OleDb.OleDbDataAdapter
   Private sqldaOdsastva As SqlClient.SqlDataAdapter
   Private accdaMaster As OleDb.OleDbDataAdapter
   Private sqldaMaster As SqlClient.SqlDataAdapter

   ''' <summary>
   ''' Entry point for a calculation run. Day numbers of the range index the 1 to 31 result arrays,
   ''' and year and month are taken from dateOdDen, so the range is handled as days of that month.
   ''' With On Error Resume Next, a failing statement is skipped and the run continues; a failed
   ''' Fill, for example, just leaves that table empty.
   ''' </summary>
   Friend Sub subCalculateTA(dateOdDen As Date, dateDoDen As Date)
      On Error Resume Next

      ' Queues a message in the same shape as the progress updates below, with 0 as the third
      ' byte, before any work starts.
      With glistThreadMessages
         Dim listMessage As New List(Of Byte)

         listMessage.Clear()
         listMessage.Add(11)
         listMessage.Add(81)
         listMessage.Add(0)
         .Add(listMessage)
      End With

      ' Year and month of the start date; the SQL Server filter strBaza and the Godina and Mesec
      ' columns of new rows use them.
      intGodina = dateOdDen.Year
      intMesec = dateOdDen.Month
      strGodina = intGodina.ToString
      strMesec = intMesec.ToString

      'on Access we need to know which database file (yearmonth) needs to be opened for the old month
      Select Case gstrDBType
         Case "Access"
            ' The file name is the database path plus the date formatted as a four-digit year, a
            ' space and a two-digit month, with the accdb extension.
            strNastaniFile = gstrDatabasePath & Format(dateOdDen, "yyyy MM") & ".accdb"
            ' Without the month file the run ends here, so neither the completion message nor any
            ' table writes happen.
            If Not My.Computer.FileSystem.FileExists(strNastaniFile) Then Exit Sub
      End Select

      With stRaboteno
         ' Grows every array to indices 0 to 31 so a day of month can index it directly; Preserve
         ' keeps earlier values. subCalculateForUser clears every array except InTime and OutTime,
         ' which are only overwritten on days where a start punch is matched.
         ReDim Preserve .DodadiKod(31), .Early(31), .Smena(31), .Late(31), .MissingOut(31), .Worked(31), .LateBreak(31), .MissingIn(31), .OfficialLeave(31), .Overtime(31), .PrivateLeave(31), .StayAfter(31), .Missing(31), .OvertimeOfficial(31), .Break(31), .InTime(31), .OutTime(31)
      End With

      ' intTotalSteps is set to the user count plus one, so the percentage stays below 100 until
      ' the completion message is sent.
      Dim dtWorkgroups As New DataTable, dtUsers As New DataTable, intTotalSteps, intStepNow, intProcent As Integer, intProcentLast As Double
      ' Fresh tables on each run, because Fill appends to rows already present.
      dtHolidaysTA = New DataTable
      dtShifts = New DataTable

      Select Case gstrDBType
         Case "Access"
            accConnectionTA.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & gstrDatabasePath & "NSistem.accdb;Jet OLEDB:Database Password=<password>"
            ' A single adapter is reused by swapping its CommandText between fills; Fill opens and
            ' closes the connection itself when the connection is closed.
            Dim accdaX As New OleDb.OleDbDataAdapter("SELECT RedBr, Workgroup  FROM Users", accConnectionTA)

            accdaX.Fill(dtUsers)
            accdaX.SelectCommand.CommandText = "SELECT * FROM Workgroups"
            accdaX.Fill(dtWorkgroups)
            accdaX.SelectCommand.CommandText = "SELECT * FROM HolidaysTA"
            accdaX.Fill(dtHolidaysTA)
            accdaX.SelectCommand.CommandText = "SELECT * FROM Shifts"
            accdaX.Fill(dtShifts)

         Case Else
            ' The connection string is built by concatenating each key text of gstSQLDatabase with
            ' its value, ending with a semicolon.
            sqlConnectionTA = New SqlClient.SqlConnection(gstSQLDatabase.DataSource_STRING & gstSQLDatabase.DataSource & gstSQLDatabase.Port_STRING & gstSQLDatabase.Port & gstSQLDatabase.AttachDbFilename_STRING & gstSQLDatabase.AttachDbFilename & gstSQLDatabase.InitialCatalog_STRING & gstSQLDatabase.InitialCatalog & gstSQLDatabase.IntegratedSecurity_STRING & gstSQLDatabase.IntegratedSecurity & gstSQLDatabase.ConnectTimeout_STRING & gstSQLDatabase.ConnectTimeout & gstSQLDatabase.UserInstance_STRING & gstSQLDatabase.UserInstance & gstSQLDatabase.Trusted_Connection_STRING & gstSQLDatabase.Trusted_Connection & gstSQLDatabase.DBUser_STRING & gstSQLDatabase.DBUser & gstSQLDatabase.DBPassword_STRING & gstSQLDatabase.DBPassword & ";")
            Dim sqldaX As New SqlClient.SqlDataAdapter("SELECT RedBr, Workgroup FROM Users", sqlConnectionTA)

            sqldaX.Fill(dtUsers)
            sqldaX.SelectCommand.CommandText = "SELECT * FROM Workgroups"
            sqldaX.Fill(dtWorkgroups)
            sqldaX.SelectCommand.CommandText = "SELECT * FROM HolidaysTA"
            sqldaX.Fill(dtHolidaysTA)
            sqldaX.SelectCommand.CommandText = "SELECT * FROM Shifts"
            sqldaX.Fill(dtShifts)
      End Select

      ' Must follow the fill of dtShifts, because it builds listShifts from that table.
      subPopolniListaSmeni()
      ' Must follow subPopolniListaSmeni, because it scans listShifts for previous-evening starts;
      ' it also sets the current-month connection that subOtvoriTabeli uses.
      subOtvoriBazi(dateOdDen, dateDoDen)

      ' With 19 users this gives 20 steps, so after the last user the percentage is 95.
      intTotalSteps = dtUsers.Rows.Count + 1

      For Each rowWG As DataRow In dtWorkgroups.Rows
         'Workgroup attributes

         blnUseTACodes = rowWG("TACodes")

         ' Workgroups without entry readers are skipped completely, and none of their tables are
         ' opened or saved.
         If Not rowWG("ReadersIn").ToString.Length > 0 Then Continue For

         ' Uses the ReadersOut column only to decide whether punches on unlisted readers must
         ' alternate direction in subCalculateDay.
         If Not rowWG("ReadersOut").ToString.Length = 0 Then
            blnNoExitReader = False
         Else
            blnNoExitReader = True
         End If

         ' Reset for each workgroup: every weekday starts as off, and each shift of the workgroup
         ' then clears the weekdays it works.
         blnHasPreviousDayStart = False
         For X = 1 To 7
            blnWeeklyOff(X) = True
         Next

         ' Must be set before the Where below is enumerated, because FindShift_By_Workgroup
         ' compares against this field.
         intWorkgroup = rowWG("RedBr")

         For Each stShiftX In listShifts.Where(AddressOf FindShift_By_Workgroup)
            ' With both values on the same date part, an AcceptFrom later than Start means the
            ' acceptance window opens the evening before, for example AcceptFrom 21:00 and Start
            ' 06:00.
            If stShiftX.AcceptFrom > stShiftX.Start Then
               blnHasPreviousDayStart = True
            End If

            For X = 1 To 7
               ' A weekday stays off only if every shift of the workgroup has its WD flag False
               ' for it; WD indices 1 to 7 match the Monday-first Weekday numbering.
               blnWeeklyOff(X) = blnWeeklyOff(X) And Not stShiftX.WD(X)
            Next
         Next

         ' ReadersIn is split on commas and each part is converted with ConvertStringToInt.
         listInReaders = Array.ConvertAll(Split(rowWG("ReadersIn").ToString, ","), AddressOf ConvertStringToInt).ToList
         ' Reader 1 is added so its punches pass the entry-reader filter and are loaded;
         ' subCalculateDay always treats reader 1 as an entry.
         listInReaders.Add(1)

         ' Loads this workgroup's events and the month result tables, and builds strSQLFindReader
         ' from listInReaders, so it must run after the list above is complete.
         subOtvoriTabeli(dateOdDen, dateDoDen, rowWG)

         ' When the workgroup has no punches in the loaded range its users are not calculated, but
         ' subZatvoriTabeli still runs for it.
         If dtMNastani.Rows.Count > 0 Then
            For Each rowK As DataRow In dtUsers.Select("Workgroup = " & rowWG("RedBr").ToString)

               ' The order matters: subCalculateForUser fills stRaboteno for every day of the
               ' range, and subZapisiVreminja then copies those arrays into Raboteno and Smeni
               ' rows.
               subCalculateForUser(rowK("RedBr"), dateOdDen, dateDoDen)
               subZapisiVreminja(rowK("RedBr"), dateOdDen.Day, dateDoDen.Day)

               intStepNow += 1
               ' CInt rounds the quotient, so 7 of 20 steps gives 35.
               intProcent = CInt((intStepNow * 100) / intTotalSteps)

               ' A new percentage is sent only when it is more than 4 points above the last one
               ' sent; starting from 0, the first update goes out at 5 or more.
               If intProcent > intProcentLast + 4 Then
                  intProcentLast = intProcent
                  With glistThreadMessages
                     Dim listMessage As New List(Of Byte)

                     listMessage.Add(11)
                     listMessage.Add(81)
                     ' Only the low byte of the percentage is sent, which is enough for values
                     ' from 0 to 100.
                     listMessage.Add(BitConverter.GetBytes(intProcent)(0))
                     .Add(listMessage)
                  End With
               End If

            Next
         End If

         ' Saves and releases this workgroup's tables before the next workgroup overwrites the
         ' module fields.
         subZatvoriTabeli()
      Next

      ' Drops the adapters after all workgroups; no connection is closed here, because fills and
      ' updates open and close them themselves.
      subZatvoriBazi()

      With glistThreadMessages
         Dim listMessage As New List(Of Byte)

         ' Final message of the run, with 83 as the second byte in place of the 81 used for
         ' progress.
         listMessage.Add(11)
         listMessage.Add(83)
         .Add(listMessage)
      End With

   End Sub

   ''' <summary>
   ''' Calculates one user over the range. It first resets the per-day arrays, with DodadiKod set to
   ''' 32, the default code group in subZapisiVreminja. It then calls subCalculateDay and
   ''' subZapisiMaster for each date, in that order, because subZapisiMaster reads the stTodayShift
   ''' that subCalculateDay just set. dateOdDen is passed by value, so advancing it does not affect
   ''' the caller, and the Do loop runs at least once even when the start is after the end.
   ''' </summary>
   Private Sub subCalculateForUser(ByRef intUserX As Integer, dateOdDen As Date, dateDoDen As Date)
      On Error Resume Next

      For X = 0 To 31
         With stRaboteno
            .DodadiKod(X) = 32
            .Early(X) = 0
            .Smena(X) = 0
            .Late(X) = 0
            .MissingOut(X) = 0
            .Worked(X) = 0
            .LateBreak(X) = 0
            .MissingIn(X) = 0
            .OfficialLeave(X) = 0
            .Overtime(X) = 0
            .PrivateLeave(X) = 0
            .StayAfter(X) = 0
            .Missing(X) = 0
            .OvertimeOfficial(X) = 0
            .Break(X) = 0
         End With
      Next

      Do
         subCalculateDay(intUserX, dateOdDen)
         subZapisiMaster(intUserX, dateOdDen)
         dateOdDen = DateAdd(DateInterval.Day, 1, dateOdDen)
      Loop Until dateOdDen > dateDoDen

   End Sub

   ''' <summary>
   ''' Calculates one user's day. It first finds the punch that starts a shift of the workgroup,
   ''' then moves every shift time onto this date, then walks the later punches up to OvertimeMax,
   ''' adding minutes to the day's slot in stRaboteno and labelling each punch with a TAEvent code.
   ''' Last, it applies the shift's options and picks the day's code group in DodadiKod. If no start
   ''' punch matches, nothing is written for the day: Smena stays 0, which subZapisiMaster treats as
   ''' a day without a shift.
   ''' </summary>
   Private Sub subCalculateDay(ByRef intUserX As Integer, dateDen As Date)
      On Error Resume Next

      Dim rowsNastani() As DataRow = Nothing, rowNastani As DataRow, i, intAllRowsForDay As Integer
      Dim intDayX As Integer = dateDen.Day
      Dim blnNextMonth As Boolean = False
      Dim dateEnd As Date

      ' Per-day reset of the break flag and the walk state; the other module fields keep values
      ' from the previous day until they are overwritten.
      blnBilNaPauza = False
      intState = 0

      Select Case gstrDBType
         Case "Access"
            ' Only the first day of the month on Access needs this: a shift that accepts its start
            ' the evening before has that punch in the previous month's file, not in dtMNastani.
            If intDayX = 1 And blnHasPreviousDayStart Then
               Q = "Korisnik = " & intUserX.ToString

               If blnUseTACodes Then Q &= " AND Nastan = 40"
               If blnHasPrevMonth Then
                  ' dtPrevMonth holds rows from the previous month's last day onward, ordered by
                  ' Vreme, so LastOrDefault picks that user's latest punch there.
                  rowNastani = dtPrevMonth.Select(Q).LastOrDefault
                  If Not IsNothing(rowNastani) Then
                     dateNastanPreth = rowNastani("Vreme")
                     For Each stShiftX In listShifts.Where(AddressOf FindShift_By_Workgroup)
                        ' WD is indexed by the weekday of the day being calculated, 1 for Monday
                        ' to 7 for Sunday, not by the weekday of the punch.
                        If stShiftX.WD(Weekday(dateDen, FirstDayOfWeek.Monday)) Then
                           ' Only windows that wrap past midnight, with AcceptFrom later than
                           ' RefusedAfter, can start on the previous day; for example, AcceptFrom
                           ' 21:00 and RefusedAfter 06:30 with a punch at 22:10 match.
                           If stShiftX.AcceptFrom > stShiftX.RefusedAfter Then
                              If dateNastanPreth.TimeOfDay >= stShiftX.AcceptFrom.TimeOfDay Then 'znaci toj den smenata pocnala !od !preth den
                                 intState = Sostojba.POCNAL
                                 stTodayShift = stShiftX
                                 ' The label is written into the previous month's table, so
                                 ' subZatvoriTabeli saves it to that file.
                                 rowNastani("TAEvent") = TAEShiftStart
                              End If
                           End If
                        End If
                     Next
                  End If
               End If
            End If
      End Select

      ' Searches today's punches only when the previous-day check found no start.
      If intState = Sostojba.GO_NEMA Then
         ' DataTable expressions take dates between # signs, so the whole day from 00:00:00 to
         ' 23:59:59 is written in invariant M/d/yyyy form and limited to entry readers.
         Q = "(Korisnik = " & intUserX.ToString & ") AND (Vreme >= #" & dateDen.ToString("M/d/yyyy 00:00:00", CultureInfo.InvariantCulture) & "#) AND (Vreme <= #" & dateDen.ToString("M/d/yyyy 23:59:59", CultureInfo.InvariantCulture) & "#) AND " & strSQLFindReader

         If blnUseTACodes Then Q &= " AND (Nastan = 40)"

         rowsNastani = dtMNastani.Select(Q)

         ' dtMNastani is ordered by Korisnik and then Vreme, so the earliest punch of the day is
         ' tried first.
         If rowsNastani.Count > 0 Then
            For i = 0 To rowsNastani.Count - 1
               dateNastanPreth = rowsNastani(i)("Vreme")

               For Each stShiftX In listShifts.Where(AddressOf FindShift_By_Workgroup)
                  ' There is no Exit For inside the shift loop, so when one punch fits several
                  ' shifts, the last matching shift in listShifts becomes stTodayShift.
                  If stShiftX.WD(Weekday(dateDen, FirstDayOfWeek.Monday)) Then
                     ' A window inside one day: with AcceptFrom 05:00 and RefusedAfter 07:00, a
                     ' punch at 05:40 matches and one at 07:10 does not.
                     If stShiftX.AcceptFrom.TimeOfDay < stShiftX.RefusedAfter.TimeOfDay Then
                        If (dateNastanPreth.TimeOfDay >= stShiftX.AcceptFrom.TimeOfDay) And (dateNastanPreth.TimeOfDay <= stShiftX.RefusedAfter.TimeOfDay) Then
                           intState = Sostojba.POCNAL
                           stTodayShift = stShiftX
                           rowsNastani(i)("TAEvent") = TAEShiftStart
                        End If
                     Else
                        If (dateNastanPreth.TimeOfDay >= stShiftX.AcceptFrom.TimeOfDay) OrElse (dateNastanPreth.TimeOfDay <= stShiftX.RefusedAfter.TimeOfDay) Then 'smena prodolzuva den podocna
                           intState = Sostojba.POCNAL
                           stTodayShift = stShiftX
                           rowsNastani(i)("TAEvent") = TAEShiftStart
                        End If
                     End If
                  End If
               Next

               ' The first punch that fits any shift is the start punch; later punches of the day
               ' are left to the walk below.
               If intState = Sostojba.POCNAL Then Exit For
            Next
         End If
      End If

      ' Everything from here on runs only when a start punch was found, by either search.
      If intState = Sostojba.POCNAL Then

         With stTodayShift
            ' Each time is moved onto the calculated day by formatting the date and the short time
            ' as text and parsing the result, a round trip that depends on the current culture's
            ' formats.
            .AcceptFrom = Date.Parse(dateDen.ToShortDateString & " " & .AcceptFrom.ToShortTimeString)
            .AllowedLate = Date.Parse(dateDen.ToShortDateString & " " & .AllowedLate.ToShortTimeString)
            .BreakStart = Date.Parse(dateDen.ToShortDateString & " " & .BreakStart.ToShortTimeString)
            .BreakStop = Date.Parse(dateDen.ToShortDateString & " " & .BreakStop.ToShortTimeString)
            .EarlyLeave = Date.Parse(dateDen.ToShortDateString & " " & .EarlyLeave.ToShortTimeString)
            .Kraj = Date.Parse(dateDen.ToShortDateString & " " & .Kraj.ToShortTimeString)
            .OvertimeAfter = Date.Parse(dateDen.ToShortDateString & " " & .OvertimeAfter.ToShortTimeString)
            .OvertimeMax = Date.Parse(dateDen.ToShortDateString & " " & .OvertimeMax.ToShortTimeString)
            .RefusedAfter = Date.Parse(dateDen.ToShortDateString & " " & .RefusedAfter.ToShortTimeString)
            .Start = Date.Parse(dateDen.ToShortDateString & " " & .Start.ToShortTimeString)

            ' Puts the shift times in ascending order around Start: AcceptFrom moves back a day
            ' when it is later than Start, and each end point moves forward a day when it is
            ' earlier than Start. With Start 22:00 and Kraj 06:00, Kraj becomes 06:00 of the next
            ' day.
            If .AcceptFrom > .Start Then .AcceptFrom = DateAdd(DateInterval.Day, -1, .AcceptFrom)
            If .AllowedLate < .Start Then .AllowedLate = DateAdd(DateInterval.Day, 1, .AllowedLate)
            If .BreakStart < .Start Then .BreakStart = DateAdd(DateInterval.Day, 1, .BreakStart)
            If .BreakStop < .Start Then .BreakStop = DateAdd(DateInterval.Day, 1, .BreakStop)
            If .EarlyLeave < .Start Then .EarlyLeave = DateAdd(DateInterval.Day, 1, .EarlyLeave)
            If .Kraj < .Start Then .Kraj = DateAdd(DateInterval.Day, 1, .Kraj)
            If .OvertimeAfter < .Start Then .OvertimeAfter = DateAdd(DateInterval.Day, 1, .OvertimeAfter)
            ' Uses <= rather than <, so an OvertimeMax equal to Start means 24 hours after Start.
            If .OvertimeMax <= .Start Then .OvertimeMax = DateAdd(DateInterval.Day, 1, .OvertimeMax)
            If .RefusedAfter < .Start Then .RefusedAfter = DateAdd(DateInterval.Day, 1, .RefusedAfter)
         End With

         With stRaboteno
            ' A non-zero Smena marks the day as having a shift for subZapisiMaster and
            ' subZapisiVreminja; InTime keeps the raw punch time, not the adjusted one.
            .Smena(intDayX) = stTodayShift.RedBr
            .InTime(intDayX) = dateNastanPreth

            ' Early arrival: with Start 08:00 and a punch at 07:45, Early is 15 and time is
            ' measured from 08:00 onward, so the early minutes do not count as worked.
            If stTodayShift.Start > dateNastanPreth Then
               .Early(intDayX) = CInt(Fix(stTodayShift.Start.Subtract(dateNastanPreth).TotalMinutes))

               dateNastanPreth = stTodayShift.Start
            ElseIf stTodayShift.AllowedLate > dateNastanPreth Then
               If stTodayShift.Slide Then
                  stTodayShift.Kraj = stTodayShift.Kraj.Add(dateNastanPreth.Subtract(stTodayShift.Start))
                  stTodayShift.EarlyLeave = stTodayShift.EarlyLeave.Add(dateNastanPreth.Subtract(stTodayShift.Start))
                  stTodayShift.OvertimeAfter = stTodayShift.OvertimeAfter.Add(dateNastanPreth.Subtract(stTodayShift.Start))
                  stTodayShift.OvertimeMax = stTodayShift.OvertimeMax.Add(dateNastanPreth.Subtract(stTodayShift.Start))
                  stTodayShift.Start = dateNastanPreth
               End If

               dateNastanPreth = stTodayShift.Start
            Else
               ' Past the grace period: with AllowedLate 08:15 and a punch at 08:40, Late is 40,
               ' and time is measured from the punch. Fix drops partial minutes.
               .Late(intDayX) = CInt(Fix(dateNastanPreth.Subtract(stTodayShift.Start).TotalMinutes))
            End If

            ' With no exit readers, the start punch counts as an entry, so the next punch on an
            ' unlisted reader toggles to an exit.
            If blnNoExitReader Then blnVlaga = True

            ' Takes every punch of the user on any loaded reader, starting more than a second
            ' after the start punch and ending at the shift's OvertimeMax, so an overnight shift
            ' reads punches of the next day too.
            Q = "(Korisnik = " & intUserX.ToString & ") AND (Vreme <= #" & stTodayShift.OvertimeMax.ToString("M/d/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#) AND (Vreme > #" & .InTime(intDayX).AddSeconds(1).ToString("M/d/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#)"
            rowsNastani = dtMNastani.Select(Q)
            ' intAllRowsForDay is the last row index, or -1 when nothing follows the start punch;
            ' i starts at -1 because it is incremented at the top of the loop.
            intAllRowsForDay = rowsNastani.Count - 1
            i = -1

            Do
               i += 1

               Select Case gstrDBType
                  Case "Access"
                     ' Switches to the next month's punches when the current rows are used up and
                     ' the shift's OvertimeMax falls on an earlier day number, that is, in the
                     ' next month; i is set to 0 because the increment for this pass has already
                     ' happened.
                     If blnHasNextMonth AndAlso i > intAllRowsForDay AndAlso dateNastanPreth.Day > stTodayShift.OvertimeMax.Day Then
                        rowsNastani = dtNextMonth.Select("(Korisnik = " & intUserX.ToString & ") AND (Vreme <= #" & stTodayShift.OvertimeMax.ToString("M/d/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#)")
                        blnNextMonth = True
                        intAllRowsForDay = rowsNastani.Count - 1
                        i = 0
                     End If
               End Select
               ' No further punch. The loop condition stops right after the last row, so this
               ' branch mostly runs when no row follows the start punch; a day that had rows has
               ' its tail settled after the loop.
               If i > intAllRowsForDay Then
                  ' When break time is not counted as worked and the break end is still ahead, the
                  ' gap is measured from the break end, so the unused break is not counted as
                  ' missing.
                  If Not stTodayShift.AddBreakToWorked And blnBilNaPauza And dateNastanPreth < dateEnd Then
                     dateNastanPreth = dateEnd
                  End If

                  Select Case intState
                     Case Sostojba.POCNAL
                        ' Only the start punch exists: with time measured from 08:00 and Kraj at
                        ' 16:00, MissingOut gains 480.
                        .MissingOut(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                     Case Sostojba.VNATRE_E, Sostojba.NA_PAUZA
                        .MissingOut(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                        ' rowsNastani(i - 1) is the last punch read, which gets labelled as the
                        ' exit that ended the day.
                        rowsNastani(i - 1)("TAEvent") = TAEEarlyLeave
                     Case Sostojba.SLUZBENO_lZLEGOL
                        .OfficialLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                        rowsNastani(i - 1)("TAEvent") = TAEOfficialExit
                     Case Sostojba.PRIVATNO_IZLEGOL
                        .PrivateLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                        rowsNastani(i - 1)("TAEvent") = TAEPrivateExit
                     Case Sostojba.NEOPRAVDANO_IZLEGOL
                        .Missing(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                        rowsNastani(i - 1)("TAEvent") = TAEEarlyLeave
                  End Select

                  ' With no punch after the start, OutTime equals InTime, which gives 0 minutes
                  ' between them in subZapisiMaster.
                  Select Case intState
                     Case Sostojba.POCNAL
                        .OutTime(intDayX) = .InTime(intDayX)
                     Case Else
                        .OutTime(intDayX) = dateNastanPreth
                  End Select

                  intState = Sostojba.KRAJ
               Else
                  ' Direction of the punch: reader 1 is always an entry and reader 2 always an
                  ' exit. Other readers alternate when the workgroup has no exit readers, and
                  ' otherwise count as an entry only when listed in listInReaders.
                  intLeaveReader = rowsNastani(i)("Citac")

                  Select Case intLeaveReader
                     Case 1
                        blnVlaga = True
                     Case 2
                        blnVlaga = False
                     Case Else
                        If blnNoExitReader Then
                           blnVlaga = Not blnVlaga
                        Else
                           blnVlaga = listInReaders.Exists(AddressOf FindLeaveReader_By_RedBr)
                        End If
                  End Select

                  intEventSega = rowsNastani(i)("Nastan")
                  dateNastanSega = rowsNastani(i)("Vreme")

                  ' After a break that is not counted as worked, the previous time may already be
                  ' at the break end; a punch before that end is moved up to it so no gap becomes
                  ' negative.
                  If blnBilNaPauza AndAlso Not stTodayShift.AddBreakToWorked AndAlso dateNastanPreth > dateNastanSega Then
                     dateNastanSega = dateNastanPreth
                  End If

                  ' A punch after EarlyLeave is handled as the end of the working part of the day.
                  If dateNastanSega > stTodayShift.EarlyLeave Then
                     ' Entering after EarlyLeave: the time since the previous punch is booked
                     ' according to how the user was out, and the user is then inside.
                     If blnVlaga Then
                        'kalkulacija za vnatre
                        Select Case intState
                           Case Sostojba.POCNAL
                              .MissingIn(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnterNoExit
                           Case Sostojba.VNATRE_E
                              .MissingIn(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnterNoExit
                           Case Sostojba.NA_PAUZA
                              .Missing(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnter
                           Case Sostojba.NEOPRAVDANO_IZLEGOL
                              .Missing(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnter
                           Case Sostojba.SLUZBENO_lZLEGOL
                              .OfficialLeave(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEBackFromOfficialLeave
                           Case Sostojba.PRIVATNO_IZLEGOL
                              .PrivateLeave(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEBackFromPrivateLeave
                        End Select

                        intState = Sostojba.VNATRE_E

                        ' Entering after OvertimeAfter ends the day, with overtime counted from
                        ' Kraj: with Kraj 16:00 and a punch at 17:10, Overtime gains 70.
                        If dateNastanSega > stTodayShift.OvertimeAfter Then
                           Select Case intState
                              Case Sostojba.POCNAL
                                 .Overtime(intDayX) += CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEOvertimeEnd
                              Case Sostojba.VNATRE_E
                                 .Overtime(intDayX) += CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEOvertimeEnd
                              Case Sostojba.PRIVATNO_IZLEGOL
                                 .OvertimeOfficial(intDayX) = CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEOvertimeEnd
                           End Select

                           .OutTime(intDayX) = dateNastanSega
                           intState = Sostojba.KRAJ
                        ElseIf dateNastanSega > stTodayShift.Kraj Then
                           Select Case intState
                              Case Sostojba.POCNAL, Sostojba.VNATRE_E, Sostojba.SLUZBENO_lZLEGOL
                                 .StayAfter(intDayX) = CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEShiftEnd
                           End Select

                           .OutTime(intDayX) = dateNastanSega
                           intState = Sostojba.KRAJ
                        End If
                     Else
                        ' Leaving after EarlyLeave counts as worked all the way up to Kraj: with
                        ' the previous time 08:00, Kraj 16:00 and EarlyLeave 15:45, an exit at
                        ' 15:50 adds 480.
                        Select Case intState
                           Case Sostojba.POCNAL, Sostojba.VNATRE_E
                              .Worked(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))

                              ' The label depends on position: the last loaded row becomes a shift
                              ' end, and any earlier row becomes a plain exit.
                              If i = intAllRowsForDay Then
                                 rowsNastani(i)("TAEvent") = TAEShiftEnd
                              Else
                                 rowsNastani(i)("TAEvent") = TAEExit
                              End If

                           Case Sostojba.NA_PAUZA
                              .MissingIn(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           Case Sostojba.SLUZBENO_lZLEGOL
                              .OfficialLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           Case Sostojba.PRIVATNO_IZLEGOL
                              .PrivateLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           Case Sostojba.NEOPRAVDANO_IZLEGOL
                              .Missing(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                        End Select

                        ' Overtime and StayAfter are measured from Kraj, as in the entry case, but
                        ' in this branch the exit always ends the day below, whichever window it
                        ' falls in.
                        If dateNastanSega > stTodayShift.OvertimeAfter Then
                           Select Case intState
                              Case Sostojba.POCNAL, Sostojba.VNATRE_E
                                 .Overtime(intDayX) += CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEOvertimeEnd
                           End Select

                        ElseIf dateNastanSega > stTodayShift.Kraj Then
                           Select Case intState
                              Case Sostojba.POCNAL, Sostojba.VNATRE_E
                                 .StayAfter(intDayX) = CInt(Fix(dateNastanSega.Subtract(stTodayShift.Kraj).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEShiftEnd
                           End Select
                        End If
                        .OutTime(intDayX) = dateNastanSega
                        intState = Sostojba.KRAJ
                     End If
                  ElseIf dateNastanSega < stTodayShift.Start Then
                     If blnVlaga Then
                        intState = Sostojba.VNATRE_E
                        rowsNastani(i)("TAEvent") = TAEShiftStart
                     Else
                        Select Case intEventSega
                           Case RegisteredEvent.OficialLeave
                              intState = Sostojba.SLUZBENO_lZLEGOL
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           Case RegisteredEvent.PrivateLeave
                              intState = Sostojba.PRIVATNO_IZLEGOL
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           ' These exit event numbers make the user unjustifiably absent; other
                           ' Nastan values leave the state as it was.
                           Case 20, 21, RegisteredEvent.OficialReturn, 49, 50
                              intState = Sostojba.NEOPRAVDANO_IZLEGOL
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                        End Select
                     End If

                     dateNastanSega = dateNastanPreth
                  Else ' internalen eveNt
                     ' Entering between Start and EarlyLeave: the gap since the previous punch is
                     ' booked according to the state the user was in.
                     If blnVlaga Then
                        Select Case intState
                           Case Sostojba.POCNAL, Sostojba.VNATRE_E
                              ' An entry while already inside means the exit was not registered,
                              ' so the gap counts as MissingOut.
                              .MissingOut(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnterNoExit
                           Case Sostojba.NA_PAUZA
                              ' The whole gap is break time. Only the part beyond BreakTime is
                              ' late: with BreakTime 30 minutes, out at 12:00 and back at 12:45,
                              ' Break gains 45 and LateBreak becomes 15, and with
                              ' AddBreakToWorked, Worked gains 30.
                              .Break(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))

                              If dateNastanSega > dateNastanPreth.Add(stTodayShift.BreakTime) Then
                                 If stTodayShift.AddBreakToWorked Then .Worked(intDayX) += CInt(stTodayShift.BreakTime.TotalMinutes)
                                 .LateBreak(intDayX) = CInt(Fix(dateNastanSega.Subtract(dateNastanPreth.Add(stTodayShift.BreakTime)).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAELateFromBreak
                              Else
                                 If stTodayShift.AddBreakToWorked Then .Worked(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                                 rowsNastani(i)("TAEvent") = TAEBreakEnd
                              End If

                           Case Sostojba.SLUZBENO_lZLEGOL
                              .OfficialLeave(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEBackFromOfficialLeave
                           Case Sostojba.PRIVATNO_IZLEGOL
                              .PrivateLeave(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEBackFromPrivateLeave
                           Case Sostojba.NEOPRAVDANO_IZLEGOL
                              .Missing(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEEnter

                        End Select

                        intState = Sostojba.VNATRE_E
                     Else
                        ' Leaving between Start and EarlyLeave: time since the previous punch is
                        ' worked when the user was inside, or booked as MissingIn when the user
                        ' was already out.
                        Select Case intState
                           Case Sostojba.POCNAL, Sostojba.VNATRE_E
                              .Worked(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              'SELEKCIONIRAJ SOBITIE SO DATA ID NASTAN... VO ZAVISNOST O SOSTOJBA
                              Select Case intEventSega
                                 Case RegisteredEvent.BreakStart
                                    rowsNastani(i)("TAEvent") = TAEBreak
                                 Case RegisteredEvent.OficialLeave
                                    rowsNastani(i)("TAEvent") = TAEOfficialExit
                                 Case RegisteredEvent.PrivateLeave
                                    rowsNastani(i)("TAEvent") = TAEPrivateExit
                                 Case Else
                                    rowsNastani(i)("TAEvent") = TAEExit
                              End Select

                           Case Sostojba.NA_PAUZA, Sostojba.SLUZBENO_lZLEGOL, Sostojba.PRIVATNO_IZLEGOL
                              .MissingIn(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                           Case Sostojba.NEOPRAVDANO_IZLEGOL
                              .Missing(intDayX) += CInt(Fix(dateNastanSega.Subtract(dateNastanPreth).TotalMinutes))
                              rowsNastani(i)("TAEvent") = TAEExitNoEnter
                        End Select

                        ' The exit's event number sets the next state. Event 41 ends the day early
                        ' and books the rest up to Kraj by the state before the exit. Event 42
                        ' starts a break without setting blnBilNaPauza. Any other exit inside the
                        ' break window is taken as the day's first break, with its end at the
                        ' punch plus BreakTime, and any later one is unjustified.
                        Select Case intEventSega
                           Case RegisteredEvent.OficialLeave
                              intState = Sostojba.SLUZBENO_lZLEGOL
                           Case RegisteredEvent.PrivateLeave
                              intState = Sostojba.PRIVATNO_IZLEGOL
                           Case RegisteredEvent.ShiftEnd
                              ' The same break-end rule as when the rows run out: an early shift
                              ' end during an unused break is measured from the break end.
                              If Not stTodayShift.AddBreakToWorked And blnBilNaPauza And dateNastanSega < dateEnd Then
                                 dateNastanSega = dateEnd
                              End If

                              rowsNastani(i)("TAEvent") = TAEEarlyLeave

                              Select Case intState
                                 Case Sostojba.POCNAL
                                    .MissingOut(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                                 Case Sostojba.VNATRE_E, Sostojba.NA_PAUZA
                                    .MissingOut(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                                 Case Sostojba.SLUZBENO_lZLEGOL
                                    .OfficialLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                                 Case Sostojba.PRIVATNO_IZLEGOL
                                    .PrivateLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                                 Case Sostojba.NEOPRAVDANO_IZLEGOL
                                    .Missing(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                              End Select

                              .OutTime(intDayX) = dateNastanSega
                              intState = Sostojba.KRAJ
                           Case RegisteredEvent.BreakStart
                              intState = Sostojba.NA_PAUZA
                           Case Else
                              ' For example, with a break window from 11:30 to 13:00 and BreakTime
                              ' 30 minutes, an exit at 12:10 is a break that ends at 12:40, and a
                              ' second exit inside the window counts as unjustified.
                              If Not blnBilNaPauza And stTodayShift.BreakStart <= dateNastanSega And stTodayShift.BreakStop >= dateNastanSega Then
                                 intState = Sostojba.NA_PAUZA
                                 blnBilNaPauza = True
                                 dateEnd = dateNastanSega.Add(stTodayShift.BreakTime)
                                 rowsNastani(i)("TAEvent") = TAEBreak
                              Else
                                 intState = Sostojba.NEOPRAVDANO_IZLEGOL
                              End If
                        End Select
                     End If
                  End If
               End If

               ' The gap to the next punch is measured from this one, possibly moved to the shift
               ' Start or the break end.
               dateNastanPreth = dateNastanSega

               ' After the last row of the current month, an unfinished day switches once to the
               ' next month's punches; i = -1 makes the next pass start at that table's first row,
               ' and an empty table ends the loop.
               If Not blnNextMonth AndAlso i >= intAllRowsForDay AndAlso blnHasNextMonth AndAlso intState <> Sostojba.KRAJ Then
                  Select Case gstrDBType
                     Case "Access"
                        rowsNastani = dtNextMonth.Select("(Korisnik = " & intUserX.ToString & ") AND (Vreme <= #" & stTodayShift.OvertimeMax.ToString("M/d/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#)")
                        blnNextMonth = True
                        intAllRowsForDay = rowsNastani.Count - 1
                        i = -1
                  End Select
               End If
            Loop While i < intAllRowsForDay AndAlso intState <> Sostojba.KRAJ

            ' The loop ends right after the last row, so a day not yet closed by an end punch is
            ' settled here: from the last punch to Kraj counts as official leave, private leave or
            ' missing. For example, a private exit at 14:00 with Kraj 16:00 adds 120 to
            ' PrivateLeave.
            If dateNastanSega < stTodayShift.Kraj AndAlso intState <> Sostojba.KRAJ Then
               Select Case intState
                  Case Sostojba.SLUZBENO_lZLEGOL
                     .OfficialLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                  Case Sostojba.PRIVATNO_IZLEGOL
                     .PrivateLeave(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
                  Case Else
                     .Missing(intDayX) += CInt(Fix(stTodayShift.Kraj.Subtract(dateNastanSega).TotalMinutes))
               End Select

               .OutTime(intDayX) = dateNastanSega
            End If

            ' Without a break taken and with break not counted as worked, Worked is capped at the
            ' shift length minus BreakTime: with 08:00 to 16:00 and a 30-minute BreakTime,
            ' anything above 450 becomes 450.
            If Not blnBilNaPauza And Not stTodayShift.AddBreakToWorked And stTodayShift.Start.AddMinutes(.Worked(intDayX)) > stTodayShift.Kraj.Subtract(stTodayShift.BreakTime) Then
               .Worked(intDayX) = CInt(Fix(stTodayShift.Kraj.Subtract(stTodayShift.Start).Subtract(stTodayShift.BreakTime).TotalMinutes))
            End If

            ' A shift option adds the whole unused break to overtime when no break window exit was
            ' recorded.
            If Not blnBilNaPauza And stTodayShift.AddUnusedBreakToOvertime Then .Overtime(intDayX) += CInt(stTodayShift.BreakTime.TotalMinutes)

            ' Shift options fold MissingIn and MissingOut into Missing, so reports see one missing
            ' total for that day.
            If stTodayShift.MissINMiss Then
               .Missing(intDayX) += .MissingIn(intDayX)
               .MissingIn(intDayX) = 0
            End If

            If stTodayShift.MissOUTMiss Then
               .Missing(intDayX) += .MissingOut(intDayX)
               .MissingOut(intDayX) = 0
            End If
         End With

         ' Holidays are matched by month and day of the shift's Start, and the Workgroups column
         ' lists, separated by commas, the workgroups that observe the holiday.
         Q = "Mesec = " & stTodayShift.Start.Month.ToString & " AND Den = " & stTodayShift.Start.Day.ToString
         Dim rowHoliday As DataRow = dtHolidaysTA.Select(Q).FirstOrDefault

         If Not IsNothing(rowHoliday) Then
            For Each Q In Split(rowHoliday("Workgroups").ToString, ",")
               If Q = stTodayShift.Workgroup.ToString Then
                  ' WD(0), bit 0 of the shift's WD mask, decides whether the holiday changes the
                  ' code group: when it is False the day's minutes go to group 36; when True the
                  ' holiday leaves the day as it is.
                  If Not stTodayShift.WD(0) Then
                     stRaboteno.DodadiKod(intDayX) = 36

                     Exit For
                  Else
                     Exit For
                  End If
               End If

            Next
         End If

         ' On a weekday the shift does not work, the minutes go to a separate group: 34 for
         ' Saturday, 35 for Sunday and 33 for other days, using Monday-first numbering where 6 is
         ' Saturday and 7 is Sunday.
         If stRaboteno.DodadiKod(intDayX) <> 36 Then
            If Not stTodayShift.WD(Weekday(stTodayShift.Start, FirstDayOfWeek.Monday)) Then
               Select Case Weekday(stTodayShift.Start, FirstDayOfWeek.Monday)
                  Case 6
                     stRaboteno.DodadiKod(intDayX) = 34
                  Case 7
                     stRaboteno.DodadiKod(intDayX) = 35
                  Case Else
                     stRaboteno.DodadiKod(intDayX) = 33
               End Select
            End If
         End If
      End If

   End Sub

   ''' <summary>
   ''' Builds the reader filters and loads one workgroup's events and result tables, with adapters
   ''' whose update, insert and delete commands map each parameter to its column. The range is
   ''' widened by one day back and two days forward, so overnight shifts at the range edges see
   ''' their punches. A BETWEEN on date-only values stops at the midnight that starts the second day
   ''' after dateDoDen.
   ''' </summary>
   Private Sub subOtvoriTabeli(dateOdDen As Date, dateDoDen As Date, ByRef rowWG As DataRow)
      On Error Resume Next

      Dim strQX As String, strX As String = "", strY As String
      strSQLFindReader = ""

      dateOdDen = dateOdDen.AddDays(-1)
      dateDoDen = dateDoDen.AddDays(2)

      ' X here is the module-level Integer, assigned by For Each; listInReaders always contains at
      ' least reader 1, so the filter is never empty.
      For Each X In listInReaders
         If strX.Length > 0 Then
            strX &= ", " & X.ToString
            ' strX gets the same readers for the SQL load, while strSQLFindReader is the DataTable
            ' filter; ReadersIn "5,6" gives "(Citac IN (5, 6, 1))" once closed below.
            strSQLFindReader &= ", " & X.ToString
         Else
            strX &= X.ToString
            strSQLFindReader &= "(Citac IN (" & X.ToString
         End If

      Next

      strSQLFindReader &= "))"

      For Each strY In Split(rowWG("ReadersOut").ToString, ",")
         ' Exit readers are added only to the load list; when ReadersOut is empty, Split still
         ' returns one empty part, so the check skips it. Val reads a leading number from each
         ' part.
         If Not rowWG("ReadersOut").ToString = "" Then strX &= ", " & CInt(Val(strY)).ToString
      Next
      ' Reader 2 is always loaded because subCalculateDay treats it as an exit on every workgroup.
      strX &= ", 2"

      Select Case gstrDBType
         Case "Access"
            ' Ordering by Korisnik and Vreme is what lets subCalculateDay take the first punch of
            ' a Select as the earliest.
            strQX = strSQL1 & strX & ")) AND (Vreme BETWEEN #" & dateOdDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateDoDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) ORDER BY Korisnik, Vreme"

            accdaNastaniTA = New OleDb.OleDbDataAdapter(strQX, accConnectionNastaniTA)
            ' Only TAEvent is ever written back, keyed by the original RedBr; OleDb parameters
            ' bind by position, so they must be added in the order of the question marks.
            accdaNastaniTA.UpdateCommand = New OleDb.OleDbCommand("UPDATE Nastani SET TAEvent = ? WHERE RedBr = ?", accConnectionNastaniTA)
            accdaNastaniTA.UpdateCommand.Parameters.Add("@TAEvent", OleDb.OleDbType.Integer, 4, "TAEvent")
            With accdaNastaniTA.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            dtMNastani = New DataTable
            accdaNastaniTA.Fill(dtMNastani)

            ' The Access file holds one month, so the whole Raboteno table is that month; the SQL
            ' Server branch filters by Godina and Mesec instead.
            accdaRaboteno = New OleDb.OleDbDataAdapter("SELECT * FROM Raboteno", accConnectionNastaniTA)
            accdaRaboteno.UpdateCommand = New OleDb.OleDbCommand("UPDATE Raboteno SET D1 = ?, D2 = ?, D3 = ?, D4 = ?, D5 = ?, D6 = ?, D7 = ?, D8 = ?, D9 = ?, D10 = ?, D11 = ?, D12 = ?, D13 = ?, D14 = ?, D15 = ?, D16 = ?, D17 = ?, D18 = ?, D19 = ?, D20 = ?, D21 = ?, D22 = ?, D23 = ?, D24 = ?, D25 = ?, D26 = ?, D27 = ?, D28 = ?, D29 = ?, D30 = ?, D31 = ? WHERE RedBr = ?", accConnectionNastaniTA)
            For i As Integer = 1 To 31
               accdaRaboteno.UpdateCommand.Parameters.Add("@D" & i.ToString, OleDb.OleDbType.SmallInt, 2, "D" & i.ToString)
            Next
            With accdaRaboteno.UpdateCommand.Parameters.Add("@OldRedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaRaboteno.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Raboteno WHERE RedBr = ?", accConnectionNastaniTA)
            With accdaRaboteno.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            ' The insert lists Korisnik, Den and Kod in that order, and the parameters below are
            ' added in the same order because OleDb binds them by position.
            accdaRaboteno.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Raboteno (Korisnik, Den, Kod, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", accConnectionNastaniTA)
            accdaRaboteno.InsertCommand.Parameters.Add("@Korisnik", OleDb.OleDbType.Integer, 4, "Korisnik")
            accdaRaboteno.InsertCommand.Parameters.Add("@Den", OleDb.OleDbType.UnsignedTinyInt, 1, "Den")
            accdaRaboteno.InsertCommand.Parameters.Add("@Kod", OleDb.OleDbType.SmallInt, 2, "Kod")
            For i As Integer = 1 To 31
               accdaRaboteno.InsertCommand.Parameters.Add("@D" & i.ToString, OleDb.OleDbType.SmallInt, 2, "D" & i.ToString)
            Next
            dtRaboteno = New DataTable
            accdaRaboteno.Fill(dtRaboteno)

            accdaSmeni = New OleDb.OleDbDataAdapter("SELECT * FROM Smeni", accConnectionNastaniTA)
            accdaSmeni.UpdateCommand = New OleDb.OleDbCommand("UPDATE Smeni SET D1 = ?, D2 = ?, D3 = ?, D4 = ?, D5 = ?, D6 = ?, D7 = ?, D8 = ?, D9 = ?, D10 = ?, D11 = ?, D12 = ?, D13 = ?, D14 = ?, D15 = ?, D16 = ?, D17 = ?, D18 = ?, D19 = ?, D20 = ?, D21 = ?, D22 = ?, D23 = ?, D24 = ?, D25 = ?, D26 = ?, D27 = ?, D28 = ?, D29 = ?, D30 = ?, D31 = ? WHERE RedBr = ?", accConnectionNastaniTA)
            For i As Integer = 1 To 31
               accdaSmeni.UpdateCommand.Parameters.Add("@D" & i.ToString, OleDb.OleDbType.Integer, 4, "D" & i.ToString)
            Next
            With accdaSmeni.UpdateCommand.Parameters.Add("@OldRedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaSmeni.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Smeni WHERE RedBr = ?", accConnectionNastaniTA)
            With accdaSmeni.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaSmeni.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Smeni (Korisnik, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", accConnectionNastaniTA)
            accdaSmeni.InsertCommand.Parameters.Add("@Korisnik", OleDb.OleDbType.Integer, 4, "Korisnik")
            For i As Integer = 1 To 31
               accdaSmeni.InsertCommand.Parameters.Add("@D" & i.ToString, OleDb.OleDbType.Integer, 4, "D" & i.ToString)
            Next
            dtSmeni = New DataTable
            accdaSmeni.Fill(dtSmeni)

            accdaOdsastva = New OleDb.OleDbDataAdapter("SELECT * FROM Odsastva", accConnectionNastaniTA)
            accdaOdsastva.UpdateCommand = New OleDb.OleDbCommand("UPDATE Odsastva SET D1 = ?, D2 = ?, D3 = ?, D4 = ?, D5 = ?, D6 = ?, D7 = ?, D8 = ?, D9 = ?, D10 = ?, D11 = ?, D12 = ?, D13 = ?, D14 = ?, D15 = ?, D16 = ?, D17 = ?, D18 = ?, D19 = ?, D20 = ?, D21 = ?, D22 = ?, D23 = ?, D24 = ?, D25 = ?, D26 = ?, D27 = ?, D28 = ?, D29 = ?, D30 = ?, D31 = ? WHERE RedBr = ?", accConnectionNastaniTA)
            For i As Integer = 1 To 31
               ' The parameter names use two-digit days such as @D01, but they still map to the
               ' columns D1 to D31; for OleDb only the order counts.
               accdaOdsastva.UpdateCommand.Parameters.Add("@D" & Format(i, "00"), OleDb.OleDbType.SmallInt, 2, "D" & i.ToString)
            Next
            With accdaOdsastva.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With

            accdaOdsastva.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM Odsastva WHERE RedBr = ?", accConnectionNastaniTA)
            With accdaOdsastva.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaOdsastva.InsertCommand = New OleDb.OleDbCommand("INSERT INTO Odsastva (Korisnik, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", accConnectionNastaniTA)
            accdaOdsastva.InsertCommand.Parameters.Add("@Korisnik", OleDb.OleDbType.Integer, 4, "Korisnik")
            For i As Integer = 1 To 31
               accdaOdsastva.InsertCommand.Parameters.Add("@D" & Format(i, "00"), OleDb.OleDbType.SmallInt, 2, "D" & i.ToString)
            Next
            dtOdastva = New DataTable
            accdaOdsastva.Fill(dtOdastva)
            ' Odsastva is keyed by user, one row per user holding a code per day;
            ' subZapisiVreminja only reads it, and this module never saves it.
            dtOdastva.PrimaryKey = New DataColumn() {dtOdastva.Columns("Korisnik")}

            ' MasterDetails rows for the widened range, matched later by user and date in
            ' subZapisiMaster.
            accdaMaster = New OleDb.OleDbDataAdapter("Select * FROM MasterDetails WHERE Datum BETWEEN #" & dateOdDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateDoDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#", accConnectionNastaniTA)
            accdaMaster.UpdateCommand = New OleDb.OleDbCommand("UPDATE MasterDetails SET SmenaStart = ?, SmenaStop = ?, InTime = ?, OutTime = ?, LateMark = ?, HalfDay = ?, WeeklyOff = ?, Absent = ?, LateWorking = ?, TotalWork = ?, EarlyArrival = ?, LateArrival = ?, EarlyDeparture = ?, LateDeparture = ?, HalfDayMark = ?, Shift = ? WHERE RedBr = ?", accConnectionNastaniTA)
            accdaMaster.UpdateCommand.Parameters.Add("@SmenaStart", OleDb.OleDbType.Date, 8, "SmenaStart")
            accdaMaster.UpdateCommand.Parameters.Add("@SmenaStop", OleDb.OleDbType.Date, 8, "SmenaStop")
            accdaMaster.UpdateCommand.Parameters.Add("@InTime", OleDb.OleDbType.Date, 8, "InTime")
            accdaMaster.UpdateCommand.Parameters.Add("@OutTime", OleDb.OleDbType.Date, 8, "OutTime")
            accdaMaster.UpdateCommand.Parameters.Add("@LateMark", OleDb.OleDbType.SmallInt, 2, "LateMark")
            accdaMaster.UpdateCommand.Parameters.Add("@HalfDay", OleDb.OleDbType.SmallInt, 2, "HalfDay")
            accdaMaster.UpdateCommand.Parameters.Add("@WeeklyOff", OleDb.OleDbType.SmallInt, 2, "WeeklyOff")
            accdaMaster.UpdateCommand.Parameters.Add("@Absent", OleDb.OleDbType.SmallInt, 2, "Absent")
            accdaMaster.UpdateCommand.Parameters.Add("@LateWorking", OleDb.OleDbType.SmallInt, 2, "LateWorking")
            accdaMaster.UpdateCommand.Parameters.Add("@TotalWork", OleDb.OleDbType.SmallInt, 2, "TotalWork")
            accdaMaster.UpdateCommand.Parameters.Add("@EarlyArrival", OleDb.OleDbType.Boolean, 1, "EarlyArrival")
            accdaMaster.UpdateCommand.Parameters.Add("@LateArrival", OleDb.OleDbType.Boolean, 1, "LateArrival")
            accdaMaster.UpdateCommand.Parameters.Add("@EarlyDeparture", OleDb.OleDbType.Boolean, 1, "EarlyDeparture")
            accdaMaster.UpdateCommand.Parameters.Add("@LateDeparture", OleDb.OleDbType.Boolean, 1, "LateDeparture")
            accdaMaster.UpdateCommand.Parameters.Add("@HalfDayMark", OleDb.OleDbType.Boolean, 1, "HalfDayMark")
            accdaMaster.UpdateCommand.Parameters.Add("@Shift", OleDb.OleDbType.Integer, 4, "Shift")
            With accdaMaster.UpdateCommand.Parameters.Add("@OldRedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaMaster.DeleteCommand = New OleDb.OleDbCommand("DELETE FROM MasterDetails WHERE RedBr = ?", accConnectionNastaniTA)
            With accdaMaster.DeleteCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            accdaMaster.InsertCommand = New OleDb.OleDbCommand("INSERT INTO MasterDetails (Korisnik, Datum, SmenaStart, SmenaStop, InTime, OutTime, LateMark, HalfDay, WeeklyOff, Absent, LateWorking, TotalWork, EarlyArrival, LateArrival, EarlyDeparture, LateDeparture, HalfDayMark, Shift) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", accConnectionNastaniTA)
            accdaMaster.InsertCommand.Parameters.Add("@Korisnik", OleDb.OleDbType.Integer, 4, "Korisnik")
            accdaMaster.InsertCommand.Parameters.Add("@Datum", OleDb.OleDbType.Date, 8, "Datum")
            accdaMaster.InsertCommand.Parameters.Add("@SmenaStart", OleDb.OleDbType.Date, 8, "SmenaStart")
            accdaMaster.InsertCommand.Parameters.Add("@SmenaStop", OleDb.OleDbType.Date, 8, "SmenaStop")
            accdaMaster.InsertCommand.Parameters.Add("@InTime", OleDb.OleDbType.Date, 8, "InTime")
            accdaMaster.InsertCommand.Parameters.Add("@OutTime", OleDb.OleDbType.Date, 8, "OutTime")
            accdaMaster.InsertCommand.Parameters.Add("@LateMark", OleDb.OleDbType.SmallInt, 2, "LateMark")
            accdaMaster.InsertCommand.Parameters.Add("@HalfDay", OleDb.OleDbType.SmallInt, 2, "HalfDay")
            accdaMaster.InsertCommand.Parameters.Add("@WeeklyOff", OleDb.OleDbType.SmallInt, 2, "WeeklyOff")
            accdaMaster.InsertCommand.Parameters.Add("@Absent", OleDb.OleDbType.SmallInt, 2, "Absent")
            accdaMaster.InsertCommand.Parameters.Add("@LateWorking", OleDb.OleDbType.SmallInt, 2, "LateWorking")
            accdaMaster.InsertCommand.Parameters.Add("@TotalWork", OleDb.OleDbType.SmallInt, 2, "TotalWork")
            accdaMaster.InsertCommand.Parameters.Add("@EarlyArrival", OleDb.OleDbType.Boolean, 1, "EarlyArrival")
            accdaMaster.InsertCommand.Parameters.Add("@LateArrival", OleDb.OleDbType.Boolean, 1, "LateArrival")
            accdaMaster.InsertCommand.Parameters.Add("@EarlyDeparture", OleDb.OleDbType.Boolean, 1, "EarlyDeparture")
            accdaMaster.InsertCommand.Parameters.Add("@LateDeparture", OleDb.OleDbType.Boolean, 1, "LateDeparture")
            accdaMaster.InsertCommand.Parameters.Add("@HalfDayMark", OleDb.OleDbType.Boolean, 1, "HalfDayMark")
            accdaMaster.InsertCommand.Parameters.Add("@Shift", OleDb.OleDbType.Integer, 4, "Shift")
            dtMaster = New DataTable
            accdaMaster.Fill(dtMaster)

            ' The previous month's punches are loaded from the widened start date, which is the
            ' last day of the previous month when the range starts on day 1, and ordered by time
            ' for the LastOrDefault lookup.
            If blnHasPrevMonth Then
               strQX = strSQL1 & strX & ")) AND (Vreme >= #" & dateOdDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) ORDER BY Vreme"
               subSetdaNastaniPrethodni(strQX)
               dtPrevMonth = New DataTable
               accdaNastaniPrethMesec.Fill(dtPrevMonth)
            End If

            ' The next month's punches are loaded up to the widened end, enough for shifts that
            ' run past midnight of the month's last day.
            If blnHasNextMonth Then
               strQX = strSQL1 & strX & ")) AND (Vreme <= #" & dateDoDen.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) ORDER BY Vreme"
               subSetdaNastaniNaredni(strQX)
               dtNextMonth = New DataTable
               accdaNastaniNaredenMesec.Fill(dtNextMonth)
            End If

         Case Else 'if some other kind od "server install"
            ' Every month shares the same tables on the server, so the result tables are limited
            ' to the run's year and month.
            Dim strBaza As String = " WHERE Godina = " & strGodina & " AND Mesec = " & strMesec

            ' CONVERT with a yyyyMMdd string gives SQL Server a date that does not depend on
            ' language settings.
            strQX = strSQL1 & strX & ")) AND (Vreme BETWEEN CONVERT(DATETIME,'" & dateOdDen.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "') AND CONVERT(DATETIME,'" & dateDoDen.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "')) ORDER BY Korisnik, Vreme"

            sqldaNastaniTA = New SqlClient.SqlDataAdapter(strQX, sqlConnectionTA)
            ' SqlClient binds parameters by name, so their order here need not follow the command
            ' text.
            sqldaNastaniTA.UpdateCommand = New SqlClient.SqlCommand("UPDATE Nastani SET TAEvent = @TAEvent WHERE RedBr = @RedBr", sqlConnectionTA)
            sqldaNastaniTA.UpdateCommand.Parameters.Add("@TAEvent", SqlDbType.SmallInt, 2, "TAEvent")
            With sqldaNastaniTA.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            dtMNastani = New DataTable
            sqldaNastaniTA.Fill(dtMNastani)

            sqldaRaboteno = New SqlClient.SqlDataAdapter("SELECT * FROM Raboteno" & strBaza, sqlConnectionTA)
            sqldaRaboteno.UpdateCommand = New SqlClient.SqlCommand("UPDATE Raboteno SET D1 = @D1, D2 = @D2, D3 = @D3, D4 = @D4, D5 = @D5, D6 = @D6, D7 = @D7, D8 = @D8, D9 = @D9, D10 = @D10, D11 = @D11, D12 = @D12, D13 = @D13, D14 = @D14, D15 = @D15, D16 = @D16, D17 = @D17, D18 = @D18, D19 = @D19, D20 = @D20, D21 = @D21, D22 = @D22, D23 = @D23, D24 = @D24, D25 = @D25, D26 = @D26, D27 = @D27, D28 = @D28, D29 = @D29, D30 = @D30, D31 = @D31 WHERE RedBr = @OldRedBr", sqlConnectionTA)
            For i As Integer = 1 To 31
               sqldaRaboteno.UpdateCommand.Parameters.Add("@D" & i.ToString, SqlDbType.SmallInt, 2, "D" & i.ToString)
            Next
            With sqldaRaboteno.UpdateCommand.Parameters.Add("@OldRedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaRaboteno.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Raboteno WHERE RedBr = @RedBr", sqlConnectionTA)
            With sqldaRaboteno.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            ' Unlike the Access version, new rows also carry Godina and Mesec, which the strBaza
            ' filter relies on in later runs.
            sqldaRaboteno.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Raboteno (Korisnik, Kod, Den, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31, Godina, Mesec) VALUES (@Korisnik, @Kod, @Den, @D1, @D2, @D3, @D4, @D5, @D6, @D7, @D8, @D9, @D10, @D11, @D12, @D13, @D14, @D15, @D16, @D17, @D18, @D19, @D20, @D21, @D22, @D23, @D24, @D25, @D26, @D27, @D28, @D29, @D30, @D31, @Godina, @Mesec)", sqlConnectionTA)
            sqldaRaboteno.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
            sqldaRaboteno.InsertCommand.Parameters.Add("@Kod", SqlDbType.SmallInt, 2, "Kod")
            sqldaRaboteno.InsertCommand.Parameters.Add("@Den", SqlDbType.TinyInt, 1, "Den")
            For i As Integer = 1 To 31
               sqldaRaboteno.InsertCommand.Parameters.Add("@D" & i.ToString, SqlDbType.SmallInt, 2, "D" & i.ToString)
            Next
            sqldaRaboteno.InsertCommand.Parameters.Add("@Godina", SqlDbType.SmallInt, 2, "Godina")
            sqldaRaboteno.InsertCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
            dtRaboteno = New DataTable
            sqldaRaboteno.Fill(dtRaboteno)

            sqldaSmeni = New SqlClient.SqlDataAdapter("SELECT * FROM Smeni" & strBaza, sqlConnectionTA)
            sqldaSmeni.UpdateCommand = New SqlClient.SqlCommand("UPDATE Smeni SET D1 = @D1, D2 = @D2, D3 = @D3, D4 = @D4, D5 = @D5, D6 = @D6, D7 = @D7, D8 = @D8, D9 = @D9, D10 = @D10, D11 = @D11, D12 = @D12, D13 = @D13, D14 = @D14, D15 = @D15, D16 = @D16, D17 = @D17, D18 = @D18, D19 = @D19, D20 = @D20, D21 = @D21, D22 = @D22, D23 = @D23, D24 = @D24, D25 = @D25, D26 = @D26, D27 = @D27, D28 = @D28, D29 = @D29, D30 = @D30, D31 = @D31 WHERE RedBr = @OldRedBr", sqlConnectionTA)
            For i As Integer = 1 To 31
               sqldaSmeni.UpdateCommand.Parameters.Add("@D" & i.ToString, SqlDbType.Int, 4, "D" & i.ToString)
            Next
            With sqldaSmeni.UpdateCommand.Parameters.Add("@OldRedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaSmeni.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Smeni WHERE RedBr = @RedBr", sqlConnectionTA)
            With sqldaSmeni.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaSmeni.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Smeni (Korisnik, Godina, Mesec, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31) VALUES (@Korisnik, @Godina, @Mesec, @D1, @D2, @D3, @D4, @D5, @D6, @D7, @D8, @D9, @D10, @D11, @D12, @D13, @D14, @D15, @D16, @D17, @D18, @D19, @D20, @D21, @D22, @D23, @D24, @D25, @D26, @D27, @D28, @D29, @D30, @D31)", sqlConnectionTA)
            sqldaSmeni.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
            sqldaSmeni.InsertCommand.Parameters.Add("@Godina", SqlDbType.SmallInt, 2, "Godina")
            sqldaSmeni.InsertCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
            For i As Integer = 1 To 31
               sqldaSmeni.InsertCommand.Parameters.Add("@D" & i.ToString, SqlDbType.Int, 4, "D" & i.ToString)
            Next
            dtSmeni = New DataTable
            sqldaSmeni.Fill(dtSmeni)

            sqldaOdsastva = New SqlClient.SqlDataAdapter("SELECT * FROM Odsastva" & strBaza, sqlConnectionTA)
            ' The command text names @D01 to @D31, so the two-digit Format in the loop below must
            ' produce exactly those names.
            sqldaOdsastva.UpdateCommand = New SqlClient.SqlCommand("UPDATE Odsastva SET D1 = @D01, D2 = @D02, D3 = @D03, D4 = @D04, D5 = @D05, D6 = @D06, D7 = @D07, D8 = @D08, D9 = @D09, D10 = @D10, D11 = @D11, D12 = @D12, D13 = @D13, D14 = @D14, D15 = @D15, D16 = @D16, D17 = @D17, D18 = @D18, D19 = @D19, D20 = @D20, D21 = @D21, D22 = @D22, D23 = @D23, D24 = @D24, D25 = @D25, D26 = @D26, D27 = @D27, D28 = @D28, D29 = @D29, D30 = @D30, D31 = @D31 WHERE RedBr = @RedBr", sqlConnectionTA)
            For i As Integer = 1 To 31
               sqldaOdsastva.UpdateCommand.Parameters.Add("@D" & Format(i, "00"), SqlDbType.SmallInt, 2, "D" & i.ToString)
            Next
            With sqldaOdsastva.UpdateCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With

            sqldaOdsastva.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Odsastva WHERE RedBr = @RedBr", sqlConnectionTA)
            With sqldaOdsastva.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaOdsastva.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Odsastva (Korisnik, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31, Godina, Mesec) VALUES (@Korisnik, @D01, @D02, @D03, @D04, @D05, @D06, @D07, @D08, @D09, @D10, @D11, @D12, @D13, @D14, @D15, @D16, @D17, @D18, @D19, @D20, @D21, @D22, @D23, @D24, @D25, @D26, @D27, @D28, @D29, @D30, @D31, @Godina, @Mesec)", sqlConnectionTA)
            sqldaOdsastva.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
            For i As Integer = 1 To 31
               sqldaOdsastva.InsertCommand.Parameters.Add("@D" & Format(i, "00"), SqlDbType.SmallInt, 2, "D" & i.ToString)
            Next
            sqldaOdsastva.InsertCommand.Parameters.Add("@Godina", SqlDbType.SmallInt, 2, "Godina")
            sqldaOdsastva.InsertCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
            dtOdastva = New DataTable
            sqldaOdsastva.Fill(dtOdastva)

            sqldaMaster = New SqlClient.SqlDataAdapter("SELECT * FROM MasterDetails WHERE Datum BETWEEN CONVERT(DATETIME,'" & dateOdDen.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "') AND CONVERT(DATETIME,'" & dateDoDen.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "')", sqlConnectionTA)
            sqldaMaster.UpdateCommand = New SqlClient.SqlCommand("UPDATE MasterDetails SET SmenaStart = @SmenaStart, SmenaStop = @SmenaStop, InTime = @InTime, OutTime = @OutTime, LateMark = @LateMark, HalfDay = @HalfDay, WeeklyOff = @WeeklyOff, Absent = @Absent, LateWorking = @LateWorking, TotalWork = @TotalWork, EarlyArrival = @EarlyArrival, LateArrival = @LateArrival, EarlyDeparture = @EarlyDeparture, LateDeparture = @LateDeparture, HalfDayMark = @HalfDayMark, Shift = @Shift WHERE RedBr = @OldRedBr", sqlConnectionTA)
            sqldaMaster.UpdateCommand.Parameters.Add("@SmenaStart", SqlDbType.DateTime, 8, "SmenaStart")
            sqldaMaster.UpdateCommand.Parameters.Add("@SmenaStop", SqlDbType.DateTime, 8, "SmenaStop")
            sqldaMaster.UpdateCommand.Parameters.Add("@InTime", SqlDbType.DateTime, 8, "InTime")
            sqldaMaster.UpdateCommand.Parameters.Add("@OutTime", SqlDbType.DateTime, 8, "OutTime")
            sqldaMaster.UpdateCommand.Parameters.Add("@LateMark", SqlDbType.SmallInt, 2, "LateMark")
            sqldaMaster.UpdateCommand.Parameters.Add("@HalfDay", SqlDbType.SmallInt, 2, "HalfDay")
            sqldaMaster.UpdateCommand.Parameters.Add("@WeeklyOff", SqlDbType.SmallInt, 2, "WeeklyOff")
            sqldaMaster.UpdateCommand.Parameters.Add("@Absent", SqlDbType.SmallInt, 2, "Absent")
            sqldaMaster.UpdateCommand.Parameters.Add("@LateWorking", SqlDbType.SmallInt, 2, "LateWorking")
            sqldaMaster.UpdateCommand.Parameters.Add("@TotalWork", SqlDbType.SmallInt, 2, "TotalWork")
            sqldaMaster.UpdateCommand.Parameters.Add("@EarlyArrival", SqlDbType.Bit, 1, "EarlyArrival")
            sqldaMaster.UpdateCommand.Parameters.Add("@LateArrival", SqlDbType.Bit, 1, "LateArrival")
            sqldaMaster.UpdateCommand.Parameters.Add("@EarlyDeparture", SqlDbType.Bit, 1, "EarlyDeparture")
            sqldaMaster.UpdateCommand.Parameters.Add("@LateDeparture", SqlDbType.Bit, 1, "LateDeparture")
            sqldaMaster.UpdateCommand.Parameters.Add("@HalfDayMark", SqlDbType.Bit, 1, "HalfDayMark")
            sqldaMaster.UpdateCommand.Parameters.Add("@Shift", SqlDbType.Int, 4, "Shift")
            With sqldaMaster.UpdateCommand.Parameters.Add("@OldRedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaMaster.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM MasterDetails WHERE RedBr = @RedBr", sqlConnectionTA)
            With sqldaMaster.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
               .SourceColumn = "RedBr"
               .SourceVersion = DataRowVersion.Original
            End With
            sqldaMaster.InsertCommand = New SqlClient.SqlCommand("INSERT INTO MasterDetails (Korisnik, Datum, SmenaStart, SmenaStop, InTime, OutTime, LateMark, HalfDay, WeeklyOff, Absent, LateWorking, TotalWork, EarlyArrival, LateArrival, EarlyDeparture, LateDeparture, HalfDayMark, Shift) VALUES (@Korisnik, @Datum, @SmenaStart, @SmenaStop, @InTime, @OutTime, @LateMark, @HalfDay, @WeeklyOff, @Absent, @LateWorking, @TotalWork, @EarlyArrival, @LateArrival, @EarlyDeparture, @LateDeparture, @HalfDayMark, @Shift)", sqlConnectionTA)
            sqldaMaster.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
            ' Datum is sent as a date-only value, while the other time columns keep time of day.
            sqldaMaster.InsertCommand.Parameters.Add("@Datum", SqlDbType.Date, 3, "Datum")
            sqldaMaster.InsertCommand.Parameters.Add("@SmenaStart", SqlDbType.DateTime, 8, "SmenaStart")
            sqldaMaster.InsertCommand.Parameters.Add("@SmenaStop", SqlDbType.DateTime, 8, "SmenaStop")
            sqldaMaster.InsertCommand.Parameters.Add("@InTime", SqlDbType.DateTime, 8, "InTime")
            sqldaMaster.InsertCommand.Parameters.Add("@OutTime", SqlDbType.DateTime, 8, "OutTime")
            sqldaMaster.InsertCommand.Parameters.Add("@LateMark", SqlDbType.SmallInt, 2, "LateMark")
            sqldaMaster.InsertCommand.Parameters.Add("@HalfDay", SqlDbType.SmallInt, 2, "HalfDay")
            sqldaMaster.InsertCommand.Parameters.Add("@WeeklyOff", SqlDbType.SmallInt, 2, "WeeklyOff")
            sqldaMaster.InsertCommand.Parameters.Add("@Absent", SqlDbType.SmallInt, 2, "Absent")
            sqldaMaster.InsertCommand.Parameters.Add("@LateWorking", SqlDbType.SmallInt, 2, "LateWorking")
            sqldaMaster.InsertCommand.Parameters.Add("@TotalWork", SqlDbType.SmallInt, 2, "TotalWork")
            sqldaMaster.InsertCommand.Parameters.Add("@EarlyArrival", SqlDbType.Bit, 1, "EarlyArrival")
            sqldaMaster.InsertCommand.Parameters.Add("@LateArrival", SqlDbType.Bit, 1, "LateArrival")
            sqldaMaster.InsertCommand.Parameters.Add("@EarlyDeparture", SqlDbType.Bit, 1, "EarlyDeparture")
            sqldaMaster.InsertCommand.Parameters.Add("@LateDeparture", SqlDbType.Bit, 1, "LateDeparture")
            sqldaMaster.InsertCommand.Parameters.Add("@HalfDayMark", SqlDbType.Bit, 1, "HalfDayMark")
            sqldaMaster.InsertCommand.Parameters.Add("@Shift", SqlDbType.Int, 4, "Shift")
            dtMaster = New DataTable
            sqldaMaster.Fill(dtMaster)
      End Select

   End Sub

   ''' <summary>
   ''' Access only: points the current-month connection at strNastaniFile and works out whether the
   ''' neighbouring monthly files are needed. The previous month is opened only when the range
   ''' starts on day 1 and some shift of any workgroup accepts its start on the evening before. The
   ''' next month is opened only when dateDoDen is the last day of its month, such as the 30th of a
   ''' 30-day month.
   ''' </summary>
   Private Sub subOtvoriBazi(dateOdDen As Date, dateDoDen As Date)
      On Error Resume Next

      If gstrDBType <> "Access" Then Exit Sub

      ' Must come before strNastaniFile is reused for the neighbouring months below.
      accConnectionNastaniTA.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastaniFile & ";Jet OLEDB:Database Password=<password>"
      blnHasPrevMonth = False

      If dateOdDen.Day = 1 Then
         ' One shift with a previous-evening start is enough, so the loop stops at the first one;
         ' a missing file leaves blnHasPrevMonth False.
         For Each stShiftItem As stShift In listShifts
            If stShiftItem.AcceptFrom > stShiftItem.Start Then
               dateOdDen = DateAdd(DateInterval.Month, -1, dateOdDen)
               strNastaniFile = gstrDatabasePath & Format(dateOdDen, "yyyy MM") & ".accdb"

               If My.Computer.FileSystem.FileExists(strNastaniFile) Then
                  accConnectionNastaniPrethMesec.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastaniFile & ";Jet OLEDB:Database Password=<password>"
                  blnHasPrevMonth = True
               End If

               Exit For
            End If
         Next
      End If

      blnHasNextMonth = False

      ' The day after dateDoDen falls in another month only when dateDoDen is a month's last day.
      If dateDoDen.Month <> DateAdd(DateInterval.Day, 1, dateDoDen).Month Then
         dateDoDen = DateAdd(DateInterval.Day, 1, dateDoDen)
         strNastaniFile = gstrDatabasePath & Format(dateDoDen, "yyyy MM") & ".accdb"

         If My.Computer.FileSystem.FileExists(strNastaniFile) Then
            accConnectionNastaniSledenMesec.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastaniFile & ";Jet OLEDB:Database Password=<password>"
            blnHasNextMonth = True
         End If
      End If
   End Sub

   ''' <summary>
   ''' Drops the adapter references at the end of a run; the MasterDetails adapters are not cleared
   ''' here, but the next subOtvoriTabeli replaces them, and gaccdaTAShort and gsqldaTAShort are
   ''' cleared too.
   ''' </summary>
   Private Sub subZatvoriBazi()
      On Error Resume Next

      Select Case gstrDBType
         Case "Access"
            accdaNastaniTA = Nothing
            accdaRaboteno = Nothing
            gaccdaTAShort = Nothing
            accdaSmeni = Nothing
            accdaOdsastva = Nothing
            accdaNastaniNaredenMesec = Nothing
            accdaNastaniPrethMesec = Nothing
         Case Else
            sqldaNastaniTA = Nothing
            sqldaRaboteno = Nothing
            gsqldaTAShort = Nothing
            sqldaSmeni = Nothing
            sqldaOdsastva = Nothing
      End Select

   End Sub

   ''' <summary>
   ''' Writes back one workgroup's changes: event labels, then Raboteno and Smeni split into
   ''' deleted, modified and added rows, in that order, then MasterDetails, then the neighbouring
   ''' months' event labels. Before each step a pending sleep stops the method, leaving later steps
   ''' unsaved and the tables still set. An exception is logged and also leaves the tables in place.
   ''' </summary>
   Private Sub subZatvoriTabeli()
      Try
         Select Case gstrDBType
            Case "Access"
               If gblnPCgoingToSleep Then Exit Sub
               accdaNastaniTA.Update(dtMNastani)
               If gblnPCgoingToSleep Then Exit Sub
               accdaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.Deleted))
               If gblnPCgoingToSleep Then Exit Sub
               accdaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
               If gblnPCgoingToSleep Then Exit Sub
               accdaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.Added))
               If gblnPCgoingToSleep Then Exit Sub
               accdaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.Deleted))
               If gblnPCgoingToSleep Then Exit Sub
               accdaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
               If gblnPCgoingToSleep Then Exit Sub
               accdaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.Added))
               If gblnPCgoingToSleep Then Exit Sub
               accdaMaster.Update(dtMaster)
               If blnHasPrevMonth Then
                  If gblnPCgoingToSleep Then Exit Sub
                  accdaNastaniPrethMesec.Update(dtPrevMonth)
                  dtPrevMonth = Nothing
               End If
               If blnHasNextMonth Then
                  If gblnPCgoingToSleep Then Exit Sub
                  accdaNastaniNaredenMesec.Update(dtNextMonth)
                  dtNextMonth = Nothing
               End If
            Case Else
               If gblnPCgoingToSleep Then Exit Sub
               sqldaNastaniTA.Update(dtMNastani)
               If gblnPCgoingToSleep Then Exit Sub
               sqldaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.Deleted))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaRaboteno.Update(dtRaboteno.Select(Nothing, Nothing, DataViewRowState.Added))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.Deleted))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaSmeni.Update(dtSmeni.Select(Nothing, Nothing, DataViewRowState.Added))
               If gblnPCgoingToSleep Then Exit Sub
               sqldaMaster.Update(dtMaster)
         End Select

         ' Clearing the tables here lets the next workgroup's subOtvoriTabeli start from new ones.
         dtMNastani = Nothing
         dtRaboteno = Nothing
         dtSmeni = Nothing
         dtOdastva = Nothing
         dtMaster = Nothing

      Catch ex As Exception
         subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
      End Try
   End Sub

   ''' <summary>
   ''' Fills the MasterDetails row for one user and date from stTodayShift and the day's slot in
   ''' stRaboteno, so it must run right after subCalculateDay for the same date. A day without a
   ''' matched shift gets placeholder times equal to the date and is marked weekly off or absent.
   ''' Any holiday on that day and month then marks the row as a public holiday.
   ''' </summary>
   Private Sub subZapisiMaster(intUser As Integer, dateDen As Date)
      On Error Resume Next

      Dim intD As Integer = dateDen.Day, intRazlikaInOut As Integer
      Dim rowMaster As DataRow, blnNoviMaster As Boolean = False

      ' Finds an existing row for this user and date, so a second run updates that row and does
      ' not insert a duplicate.
      rowMaster = dtMaster.Select("Korisnik = " & intUser.ToString & " AND Datum = #" & dateDen.Date.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#").FirstOrDefault()

      If IsNothing(rowMaster) Then
         rowMaster = dtMaster.NewRow
         rowMaster("Korisnik") = intUser
         rowMaster("Datum") = dateDen.Date
         blnNoviMaster = True
      End If

      With rowMaster
         If stRaboteno.Smena(intD) = 0 Then
            'znaci i weeklyOff 
            .Item("SmenaStart") = dateDen
            .Item("SmenaStop") = dateDen
            .Item("InTime") = dateDen
            .Item("OutTime") = dateDen
            .Item("LateMark") = 0
            .Item("HalfDay") = NoData
            .Item("LateWorking") = 0
            .Item("TotalWork") = 0
            .Item("EarlyArrival") = False
            .Item("LateArrival") = False
            .Item("EarlyDeparture") = False
            .Item("LateDeparture") = False
            .Item("HalfDayMark") = False

            ' A day without a shift counts as weekly off when no shift of the workgroup works that
            ' weekday, and otherwise as absent.
            If blnWeeklyOff(Weekday(dateDen, FirstDayOfWeek.Monday)) Then
               .Item("WeeklyOff") = WeeklyOff
               .Item("Absent") = NoData
            Else
               .Item("WeeklyOff") = NoData
               .Item("Absent") = HalfDay_Absent
            End If

            .Item("Shift") = 0
         Else
            .Item("SmenaStart") = stTodayShift.Start
            .Item("SmenaStop") = stTodayShift.Kraj
            .Item("InTime") = stRaboteno.InTime(intD)
            .Item("OutTime") = stRaboteno.OutTime(intD)
            .Item("LateMark") = stRaboteno.Late(intD)

            ' Minutes between the raw in and out punches: in at 08:05 and out at 12:00 give 235.
            ' MasterAbsent and MasterHalfDay hold the shift's limits in minutes, so with limits of
            ' 120 and 240 that day is marked HalfDay_Half.
            intRazlikaInOut = CInt(Fix(stRaboteno.OutTime(intD).Subtract(stRaboteno.InTime(intD)).TotalMinutes))

            If intRazlikaInOut < stTodayShift.MasterAbsent Then
               .Item("HalfDay") = HalfDay_Absent
            ElseIf intRazlikaInOut < stTodayShift.MasterHalfDay Then
               .Item("HalfDay") = HalfDay_Half
            Else
               .Item("HalfDay") = NoData
            End If

            If stRaboteno.OutTime(intD) > stTodayShift.Kraj Then
               .Item("LateWorking") = CInt(Fix(stRaboteno.OutTime(intD).Subtract(stTodayShift.Kraj).TotalMinutes))
            Else
               .Item("LateWorking") = 0
            End If

            ' TotalWork counts from the later of Start and InTime to OutTime, so arriving early
            ' adds no minutes, and an OutTime not after Start gives 0.
            If stRaboteno.OutTime(intD) > stTodayShift.Start Then
               If stRaboteno.InTime(intD) < stTodayShift.Start Then
                  .Item("TotalWork") = CInt(Fix(stRaboteno.OutTime(intD).Subtract(stTodayShift.Start).TotalMinutes))
               Else
                  .Item("TotalWork") = CInt(Fix(stRaboteno.OutTime(intD).Subtract(stRaboteno.InTime(intD)).TotalMinutes))
               End If
            Else
               .Item("TotalWork") = 0
            End If

            .Item("WeeklyOff") = NoData
            .Item("Absent") = NoData
            .Item("EarlyArrival") = (stRaboteno.Early(intD) <> 0)
            .Item("LateArrival") = (stRaboteno.Late(intD) <> 0)
            ' Early departure means leaving before the shift's EarlyLeave time, not before Kraj.
            .Item("EarlyDeparture") = (stRaboteno.OutTime(intD) < stTodayShift.EarlyLeave)
            .Item("LateDeparture") = (CInt(.Item("LateWorking")) > 0)
            .Item("HalfDayMark") = (CInt(.Item("HalfDay")) = HalfDay_Half)
            .Item("Shift") = stTodayShift.RedBr
         End If
      End With

      'ne napravi razlika koga stanuva zbor za weeklyOff ili HalfDayAbsent ili NoData. zatoa dolu kodt ke pregazi i site off vo slucaj da ima praznik. so toa nema problem. vo slucaj da se na praznik znaci site vo toj den se na praznik.
      Dim rowPraznik As DataRow = gdtHolidaysTA.Select("Den = " & dateDen.Day.ToString & " AND Mesec = " & dateDen.Month.ToString).FirstOrDefault

      ' Any row of gdtHolidaysTA for this day and month sets PublicHoliday, whatever its workgroup
      ' list, unlike the code-group check in subCalculateDay.
      If Not IsNothing(rowPraznik) Then
         rowMaster("Absent") = PublicHoliday
      End If

      ' A row found earlier already belongs to dtMaster and was edited in place; only a new row
      ' needs adding.
      If blnNoviMaster Then
         dtMaster.Rows.Add(rowMaster)
      End If

   End Sub

   ''' <summary>
   ''' Copies the user's per-day arrays into Raboteno rows, one row per measure (Kod 1 to 13) and
   ''' code group (Den 32 to 36), with the days in columns D1 to D31. A day is written only into the
   ''' rows of the group that DodadiKod chose for it, so the same day in other groups keeps its
   ''' earlier value. For example, a holiday on day 5 with group 36 puts Worked(5) into the Kod 1,
   ''' Den 36 row. The same pass builds absence indicator rows with Kod 2001 to 2004 from Odsastva,
   ''' and last, the Smeni row gets the shift number of each day.
   ''' </summary>
   Private Sub subZapisiVreminja(ByRef intUser As Integer, ByRef intOd As Integer, ByRef intDo As Integer)
      On Error Resume Next

      Dim rowRaboteno, rowOdsastva, rowSmeni, rowOdsastvoKod, rowOdsastvoStar As DataRow
      Dim intDXX As Integer = 32, blnBrishi, blnBrishiOdsastvo As Boolean

      Do
         ' X selects both the array and the Kod stored in the row, so the numbering 1 to 13 here
         ' must stay in step with readers of Raboteno.
         For X = 1 To 13
            Select Case X
               Case 1
                  tsX = stRaboteno.Worked
               Case 2
                  tsX = stRaboteno.Early
               Case 3
                  tsX = stRaboteno.Late
               Case 4
                  tsX = stRaboteno.LateBreak
               Case 5
                  tsX = stRaboteno.Missing
               Case 6
                  tsX = stRaboteno.MissingIn
               Case 7
                  tsX = stRaboteno.MissingOut
               Case 8
                  tsX = stRaboteno.OfficialLeave
               Case 9
                  tsX = stRaboteno.Overtime
               Case 10
                  tsX = stRaboteno.OvertimeOfficial
               Case 11
                  tsX = stRaboteno.PrivateLeave
               Case 12
                  tsX = stRaboteno.StayAfter
               Case 13
                  tsX = stRaboteno.Break
            End Select

            rowRaboteno = dtRaboteno.Select("Korisnik = " & intUser.ToString & " AND Kod = " & X.ToString & " AND Den = " & intDXX.ToString).FirstOrDefault

            If IsNothing(rowRaboteno) Then
               rowRaboteno = dtRaboteno.NewRow
               rowRaboteno("Den") = intDXX
               rowRaboteno("Kod") = X
               rowRaboteno("Korisnik") = intUser
               ' RedBr is a placeholder for new rows; the insert commands do not include it.
               rowRaboteno("RedBr") = 0
               For Y = 1 To 31
                  rowRaboteno("D" & Y.ToString) = 0
               Next

               Select Case gstrDBType
                  Case "Access"
                  Case Else
                     rowRaboteno("Godina") = intGodina
                     rowRaboteno("Mesec") = intMesec
               End Select
            End If

            ' Only days of the calculated range whose code group is the current one are written;
            ' days outside the range keep their stored values.
            For Y = intOd To intDo
               If stRaboteno.DodadiKod(Y) = intDXX Then
                  rowRaboteno("D" & Y.ToString) = tsX(Y)
               End If
            Next

            ' A new row is added only when some day is above zero, so all-zero rows are never
            ' created; a row that already exists stays even when every day is zero.
            blnBrishi = True
            For Y = 1 To 31
               If CInt(rowRaboteno("D" & Y.ToString)) > 0 Then
                  blnBrishi = False
                  Exit For
               End If
            Next

            If Not blnBrishi Then
               If rowRaboteno.RowState = DataRowState.Detached Then dtRaboteno.Rows.Add(rowRaboteno)
            End If
         Next

         ' Each day of the user's Odsastva row holds a code; for each code from 2001 to 2004 an
         ' indicator row gets 1 on days with that code and 0 on other days of the range.
         rowOdsastva = dtOdastva.Select("Korisnik = " & intUser.ToString).FirstOrDefault

         If Not IsNothing(rowOdsastva) Then

            For X = 2001 To 2004
               rowOdsastvoKod = dtRaboteno.Select("Korisnik = " & intUser.ToString & " AND Kod = " & X.ToString & " AND Den = " & intDXX.ToString).FirstOrDefault

               If IsNothing(rowOdsastvoKod) Then
                  rowOdsastvoKod = dtRaboteno.NewRow
                  rowOdsastvoKod("Korisnik") = intUser
                  rowOdsastvoKod("Kod") = X
                  rowOdsastvoKod("Den") = intDXX

                  For Y = 1 To 31
                     rowOdsastvoKod("D" & Y.ToString) = 0
                  Next

                  rowOdsastvoKod("RedBr") = 0

                  Select Case gstrDBType
                     Case "Access"
                     Case Else
                        rowOdsastvoKod("Godina") = intGodina
                        rowOdsastvoKod("Mesec") = intMesec
                  End Select
               End If

               For Y = intOd To intDo
                  If stRaboteno.DodadiKod(Y) = intDXX Then
                     If CInt(rowOdsastva("D" & Y.ToString)) = X Then
                        rowOdsastvoKod("D" & Y.ToString) = 1
                     Else
                        rowOdsastvoKod("D" & Y.ToString) = 0
                     End If
                  End If
               Next

               blnBrishiOdsastvo = True
               For Y = 1 To 31
                  If CInt(rowOdsastvoKod("D" & Y.ToString)) > 0 Then
                     blnBrishiOdsastvo = False
                     Exit For
                  End If
               Next

               If Not blnBrishiOdsastvo Then
                  If rowOdsastvoKod.RowState = DataRowState.Detached Then dtRaboteno.Rows.Add(rowOdsastvoKod)
               End If

            Next

         Else

            ' Without an Odsastva row the user's existing indicator rows are zeroed over the
            ' range; no new rows are created.
            For X = 2001 To 2004
               rowOdsastvoStar = dtRaboteno.Select("Korisnik = " & intUser.ToString & " AND Kod = " & X.ToString & " AND Den = " & intDXX.ToString).FirstOrDefault

               If Not IsNothing(rowOdsastvoStar) Then
                  For Y = intOd To intDo
                     rowOdsastvoStar("D" & Y.ToString) = 0
                  Next
               End If

            Next

         End If

         ' Moves to the next code group, so groups 32 to 36 are each handled once.
         intDXX += 1
      Loop Until intDXX > 36

      ' Smeni holds one row per user with the matched shift number per day, 0 meaning no shift was
      ' found.
      rowSmeni = dtSmeni.Select("Korisnik = " & intUser.ToString).FirstOrDefault

      If IsNothing(rowSmeni) Then
         rowSmeni = dtSmeni.NewRow
         rowSmeni("Korisnik") = intUser
         rowSmeni("RedBr") = 0

         For X = 1 To 31
            rowSmeni("D" & X.ToString) = 0
         Next

         Select Case gstrDBType
            Case "Access"
            Case Else
               rowSmeni("Godina") = intGodina
               rowSmeni("Mesec") = intMesec
         End Select
      End If

      For X = intOd To intDo
         rowSmeni("D" & X.ToString) = stRaboteno.Smena(X)
      Next

      If rowSmeni.RowState = DataRowState.Detached Then dtSmeni.Rows.Add(rowSmeni)

   End Sub

   ''' <summary>
   ''' Adapter for the previous month's event file; like the current-month one, it writes back only
   ''' TAEvent, keyed by the original RedBr.
   ''' </summary>
   Private Sub subSetdaNastaniPrethodni(strFilter As String)
      accdaNastaniPrethMesec = New OleDb.OleDbDataAdapter(strFilter, accConnectionNastaniPrethMesec)
      accdaNastaniPrethMesec.UpdateCommand = New OleDb.OleDbCommand("UPDATE Nastani SET TAEvent = ? WHERE RedBr = ?", accConnectionNastaniPrethMesec)
      accdaNastaniPrethMesec.UpdateCommand.Parameters.Add("@TAEvent", OleDb.OleDbType.Integer, 4, "TAEvent")
      With accdaNastaniPrethMesec.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
         .SourceColumn = "RedBr"
         .SourceVersion = DataRowVersion.Original
      End With
   End Sub

   ''' <summary>
   ''' Same shape as subSetdaNastaniPrethodni, but bound to the next month's file.
   ''' </summary>
   Private Sub subSetdaNastaniNaredni(strFilter As String)
      accdaNastaniNaredenMesec = New OleDb.OleDbDataAdapter(strFilter, accConnectionNastaniSledenMesec)
      accdaNastaniNaredenMesec.UpdateCommand = New OleDb.OleDbCommand("UPDATE Nastani SET TAEvent = ? WHERE RedBr = ?", accConnectionNastaniSledenMesec)
      accdaNastaniNaredenMesec.UpdateCommand.Parameters.Add("@TAEvent", OleDb.OleDbType.Integer, 4, "TAEvent")
      With accdaNastaniNaredenMesec.UpdateCommand.Parameters.Add("@RedBr", OleDb.OleDbType.Integer)
         .SourceColumn = "RedBr"
         .SourceVersion = DataRowVersion.Original
      End With
   End Sub

   ''' <summary>
   ''' Predicate for listShifts.Where; Where is evaluated only while the result is enumerated, so
   ''' intWorkgroup must already hold the wanted workgroup at that time.
   ''' </summary>
   Private Function FindShift_By_Workgroup(s As stShift) As Boolean
      If s.Workgroup = intWorkgroup Then
         FindShift_By_Workgroup = True
      Else
         FindShift_By_Workgroup = False
      End If
   End Function

   ''' <summary>
   ''' Rebuilds listShifts from dtShifts; the Stop column becomes Kraj, and the AbsentLimit and
   ''' HalfDayLimit times become minutes, so 04:30 gives 270.
   ''' </summary>
   Private Sub subPopolniListaSmeni()
      listShifts.Clear()

      For Each rowSmena As DataRow In dtShifts.Rows
         Dim sX As New stShift, listWD As New List(Of Boolean)

         sX.RedBr = rowSmena("RedBr")
         sX.Workgroup = rowSmena("Workgroup")
         sX.AcceptFrom = rowSmena("AcceptFrom")
         sX.AllowedLate = rowSmena("AllowedLate")
         sX.BreakStart = rowSmena("BreakStart")
         sX.BreakStop = rowSmena("BreakStop")
         ' Only the time part of BreakTime is kept, as a duration: 00:30 gives 30 minutes.
         sX.BreakTime = CDate(rowSmena("BreakTime")).TimeOfDay
         sX.EarlyLeave = rowSmena("EarlyLeave")
         sX.Kraj = rowSmena("Stop")
         sX.OvertimeAfter = rowSmena("OvertimeAfter")
         sX.OvertimeMax = rowSmena("OvertimeMax")
         sX.RedBr = rowSmena("RedBr")
         sX.RefusedAfter = rowSmena("RefusedAfter")
         sX.Slide = rowSmena("Slide")
         sX.Start = rowSmena("Start")
         sX.MissINMiss = rowSmena("MissINMiss")
         sX.MissOUTMiss = rowSmena("MissOUTMiss")
         sX.AddBreakToWorked = rowSmena("AddBreakToWorked")
         sX.AddUnusedBreakToOvertime = rowSmena("AddUnusedBreakToOvertime")
         sX.MasterAbsent = CDate(rowSmena("AbsentLimit")).TimeOfDay.TotalMinutes
         sX.MasterHalfDay = CDate(rowSmena("HalfDayLimit")).TimeOfDay.TotalMinutes

         ' Bits 0 to 7 of WD become list entries 0 to 7: a WD of 62 sets bits 1 to 5, which under
         ' the Monday-first numbering means Monday to Friday, and bit 0 is the holiday switch read
         ' in subCalculateDay.
         For X = 0 To 7
            listWD.Add((CInt(rowSmena("WD")) And (1 << X)) <> 0)
         Next

         sX.WD = listWD
         listShifts.Add(sX)
      Next

   End Sub

   ''' <summary>
   ''' Predicate for listInReaders.Exists; it compares each reader number with intLeaveReader, which
   ''' must be set before the call.
   ''' </summary>
   Private Function FindLeaveReader_By_RedBr(s As Integer) As Boolean
      If s = intLeaveReader Then
         FindLeaveReader_By_RedBr = True
      Else
         FindLeaveReader_By_RedBr = False
      End If

   End Function

#End Region

#Region "Structures"

   ''' <summary>
   ''' One shift definition. The time fields come from the database with only their time of day
   ''' meaningful until subCalculateDay moves them onto a concrete day. MasterAbsent and
   ''' MasterHalfDay are minutes, and WD has 8 entries.
   ''' </summary>
   Private Structure stShift
      Dim RedBr As Integer
      Dim Workgroup As Integer
      Dim WD As List(Of Boolean)
      Dim Slide As Boolean
      Dim MissINMiss As Boolean
      Dim MissOUTMiss As Boolean
      Dim AddBreakToWorked As Boolean
      Dim AddUnusedBreakToOvertime As Boolean
      Dim OvertimeAfter As Date
      Dim OvertimeMax As Date
      Dim AcceptFrom As Date
      Dim Start As Date
      Dim AllowedLate As Date
      Dim RefusedAfter As Date
      Dim BreakStart As Date
      Dim BreakStop As Date
      Dim EarlyLeave As Date
      Dim Kraj As Date
      Dim BreakTime As TimeSpan
      Dim MasterAbsent As Integer
      Dim MasterHalfDay As Integer
   End Structure

   ''' <summary>
   ''' Results for one user: the minute arrays and the code-group array are indexed by day of month,
   ''' and InTime and OutTime hold the first and last punch times used for MasterDetails.
   ''' </summary>
   Private Structure stVreminja
      Dim DodadiKod() As Integer
      Dim Early() As Integer
      Dim Smena() As Integer
      Dim Late() As Integer
      Dim MissingOut() As Integer
      Dim MissingIn() As Integer
      Dim Worked() As Integer
      Dim Overtime() As Integer
      Dim OfficialLeave() As Integer
      Dim PrivateLeave() As Integer
      Dim LateBreak() As Integer
      Dim StayAfter() As Integer
      Dim Missing() As Integer
      Dim OvertimeOfficial() As Integer
      Dim Break() As Integer
      Dim InTime() As Date
      Dim OutTime() As Date
   End Structure

#End Region

End Module
