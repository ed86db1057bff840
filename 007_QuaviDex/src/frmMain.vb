' Runs the main server form. At load it keeps Windows awake and reads Info.txt. It then opens the
' current month's event database, creating it from the Nastani.accdb template and repairing or
' replacing it if it will not open. Next it loads the system tables into memory and shows
' frmKomunikacija. A timer starts a background thread running subExecuteScheduledTasks, which
' performs due automatic T&A calculations and report tasks from gdtTasks, stores progress in
' LastPerformed and queues each change in glistThreadMessages. Mailed reports leave a .rptlog
' record in MailReports, which the same pass sends and cleans up; closing, the watchdog timer and
' Windows sleep and resume are also handled here.
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Net.Mail
Imports System.Globalization

Partial Public Class frmMain

    ''' <summary>
    ''' Win32 call that sets the thread's execution state; Load uses it so Windows does not put the
    ''' machine to sleep for idleness while the server runs.
    ''' </summary>
    <DllImport("Kernel32.DLL", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SetThreadExecutionState(ByVal state As EXECUTION_STATE) As EXECUTION_STATE
    End Function

    ''' <summary>
    ''' Flag values passed to SetThreadExecutionState; they are combined with Or.
    ''' </summary>
    <Flags>
    Public Enum EXECUTION_STATE As UInteger
        ''' <summary>
        ''' Asks Windows to keep the system running, which resets the idle sleep timer.
        ''' </summary>
        ES_SYSTEM_REQUIRED = &H1
        ''' <summary>
        ''' Asks Windows to keep the display on; this form never passes it.
        ''' </summary>
        ES_DISPLAY_REQUIRED = &H2
        ''' <summary>
        ''' Makes the requested state last until the next call, instead of only resetting the idle
        ''' timer once.
        ''' </summary>
        ES_CONTINUOUS = &H80000000UI
    End Enum

    ''' <summary>
    ''' Set on each scheduled run, before the .rptlog files are read, and used by subSendMail.
    ''' </summary>
    Private scSmtpClient As SmtpClient
    ''' <summary>
    ''' The message being built for the current .rptlog record; subSendMail sends it, or disposes it
    ''' when the send fails.
    ''' </summary>
    Private emailMessage As MailMessage
    ''' <summary>
    ''' Attachment of the current message; subSendMail disposes it after a send so fnDeleteFile can
    ''' remove the report file.
    ''' </summary>
    Private attachmentReport As Attachment

    ''' <summary>
    ''' Takes one of two paths depending on the close reason. A user close is turned into a request
    ''' through gblnKraj. Any other reason closes the write connection, saves the tasks and ends the
    ''' process at once.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        ' On Error Resume Next above lets shutdown continue even if logging or the watchdog call
        ' raises.
        subWriteLog("Server closing, " & e.CloseReason.ToString)
        ' Called here with 255, while tmrWatchDog calls it with 30 on each tick.
        subWatchDog(255)

        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' The close is cancelled and gblnKraj is set, so the form stays open for now.
                gblnKraj = True
                e.Cancel = True
                ' An interval above 3000 ms exits the application here. With 3000 ms or less, the
                ' timer is enabled instead and this handler returns.
                If Not frmKomunikacija.tmrPool.Interval <= 3000 Then
                    Application.Exit()
                    End
                End If
                frmKomunikacija.tmrPool.Enabled = True
                Exit Sub
            ' Shutdown by the system, Task Manager or Application.Exit: the open write connection
            ' for the configured database type is closed before End.
            Case Else
                Select Case gstrDBType
                    Case "Access"
                        gaccConnectionNastaniWrite.Close()
                    Case "SQL"
                        gsqlConnectionWrite.Close()
                End Select
                ' Tasks.tsk is written by subSaveTasks only: an empty list deletes the file so no
                ' earlier task list is left behind.
                frmKomunikacija.subSaveTasks()
                End
        End Select

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ES_CONTINUOUS keeps this request active for the life of the process, so it is set once
        ' here.
        SetThreadExecutionState(EXECUTION_STATE.ES_SYSTEM_REQUIRED Or EXECUTION_STATE.ES_CONTINUOUS)

        ' Without a readable Info.txt, the title shows the error and Load stops before any
        ' database is opened or frmKomunikacija is shown.
        If Not fnReadInfoFile() Then
            Me.Text = "!!!! INFO FILE CORRUPTED OR MISSING !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!"
            Exit Sub
        End If

        Me.Text = gstrSoftwareTitle
        ' Needs gdtSistem to already hold a row with Parameter = 'Version'; otherwise First throws
        ' and Load fails.
        Me.Text = Me.Text & " | " & gstrDBType & " Database Version " & gdtSistem.Select("Parameter = 'Version'").First.Item("Value1").ToString & " | " & My.Application.Info.Version.ToString &
            " | USB License: " & fnHasLicensedRockey().ToString & " | File License: " & SoftwareLicense.SerialNumber.ToString

        ' The event database is per month, named by four-digit year, a space and two-digit month;
        ' system events go to the same monthly database.
        gstrDBNastani = Format(Now, "yyyy MM")
        gstrDBSystemEvents = gstrDBNastani

        Select Case gstrDBType
            Case "Access"

                'Nastani.accdb
                Dim strNastaniPath As String
                ' The monthly file lives next to the template in gstrDatabasePath.
                strNastaniPath = gstrDatabasePath & gstrDBNastani & ".accdb"

                ' On the first start in a new month the file does not exist yet, so an empty copy
                ' of the Nastani.accdb template is made.
                If Not My.Computer.FileSystem.FileExists(strNastaniPath) Then
                    My.Computer.FileSystem.CopyFile(gstrDatabasePath & "Nastani.accdb", strNastaniPath)
                End If

                gaccConnectionNastaniWrite.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastaniPath & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"

                ' Prepares the adapter for the write connection before the connection is opened.
                subSetdaNastaniWrite()

                ' Recovery goes in three steps: a plain open, then a compact and repair followed
                ' by an open, then renaming the file aside with a timestamp and copying a fresh
                ' template. If the last step also fails, the error is only logged and Load
                ' continues with the connection closed.
                Try
                    gaccConnectionNastaniWrite.Open()
                Catch ex As Exception
                    subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Open Events db fail, Exception: ," & ex.Message)
                    Try
                        subCompactAndRepairDB(strNastaniPath, 0)
                        gaccConnectionNastaniWrite.Open()
                    Catch ex1 As Exception
                        subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Repair Events db fail, Exception: ," & ex1.Message)
                        Try
                            System.IO.File.Move(strNastaniPath, gstrDatabasePath & gstrDBNastani & " Deleted as corrupted beyond repair" & Format(Now, "yyyy_MM_dd HH_mm_ss") & ".accdb")
                            My.Computer.FileSystem.CopyFile(gstrDatabasePath & "Nastani.accdb", strNastaniPath)
                            gaccConnectionNastaniWrite.Open()
                        Catch ex2 As Exception
                            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Copy Events db fail, Exception: ," & ex2.Message)
                        End Try
                    End Try
                End Try

                'Events
                Dim strEventsPath As String = strNastaniPath

                ' System events use a second connection to the same monthly file, with the same
                ' three-step recovery below.
                gaccConnectionSystemEventsWrite.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strEventsPath & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                subSetdaSystemEventsWrite()

                Try
                    gaccConnectionSystemEventsWrite.Open()
                Catch ex As Exception
                    subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Open SystemEvents db fail, Exception: ," & ex.Message)
                    Try
                        subCompactAndRepairDB(strEventsPath, 0)
                        gaccConnectionSystemEventsWrite.Open()
                    Catch ex1 As Exception
                        subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Repair SystemEvents db fail, Exception: ," & ex1.Message)
                        Try
                            System.IO.File.Move(strEventsPath, gstrDatabasePath & gstrDBNastani & " Deleted as corrupted beyond repair" & Format(Now, "yyyy_MM_dd HH_mm_ss") & ".accdb")
                            My.Computer.FileSystem.CopyFile(gstrDatabasePath & "Nastani.accdb", strEventsPath)
                            gaccConnectionSystemEventsWrite.Open()
                        Catch ex2 As Exception
                            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Copy SystemEvents db fail, Exception: ," & ex2.Message)
                        End Try
                    End Try
                End Try

            ' SQL connections are opened without any recovery, so an open failure raises out of
            ' Load.
            Case "SQL"
                subSetdaNastaniWrite()
                gsqlConnectionWrite.Open()

                subSetdaSystemEventsWrite()
                gsqlConnection.Open()
        End Select

        'Date/Time Change
        subWriteSistemEvent(0, 10001, 0, "", "")

        'Data load to memory
        If Not fnLoadSistemDatabase() Then
            ' The marker file gstrRepairSistemDB_1 allows one repair attempt. A failed load with
            ' no marker creates it and repairs, while a later failed load with the marker present
            ' just exits. A successful load deletes the marker, which re-arms the repair.
            If gstrDBType = "Access" AndAlso Not IO.File.Exists(gstrRepairSistemDB_1) Then
                System.IO.File.Create(gstrRepairSistemDB_1)
                subCompactAndRepairDB("NSistem", 1)
            End If
            Application.Exit()
            End
        Else
            If IO.File.Exists(gstrRepairSistemDB_1) Then IO.File.Delete(gstrRepairSistemDB_1)
        End If

        ' Runs only after the in-memory tables have loaded.
        subSetdaEvents()

        ' frmKomunikacija is shown only on a fully successful load; every failure path above exits
        ' first.
        frmKomunikacija.Show()

    End Sub

    ''' <summary>
    ''' Loads each table in the order shown and returns False at the first loader that fails, so
    ''' later tables stay unloaded. subReadControllerTypes and subSetdaTAEvents return nothing, so
    ''' they cannot stop the load.
    ''' </summary>
    Function fnLoadSistemDatabase() As Boolean
        If Not fnSetdaOperators() Then Return False 'Operatori
        If Not fnReadPortals() Then Return False    'Kontroleri
        If Not fnSetdaDoors() Then Return False     'Vrati           
        subReadControllerTypes()
        If Not fnSetdaReaders() Then Return False      'Citaci
        If Not fnSetdaFI() Then Return False        'ControllerInputs
        If Not fnSetdaFO() Then Return False        'ControllerInputs
        If Not fnReadControllers() Then Return False
        If Not fnSetdaAccessLevels() Then Return False 'Grupi
        If Not fnSetdaWiegand() Then Return False 'Vejgenzen formati
        If Not fnSetdaDepartment() Then Return False 'Department
        If Not fnSetdaUsers() Then Return False 'Korisnici
        If Not fnSetdaSites() Then Return False 'Sites
        If Not fnSetdaAreas() Then Return False 'Areas
        If Not fnSetdaShifts() Then Return False
        If Not fnSetdaWorkgroups() Then Return False
        If Not fnSetdaHolidaysTA() Then Return False
        If Not fnSetdaPrinters() Then Return False
        If Not fnSetdaTasks() Then Return False
        subSetdaTAEvents()
        If Not fnSetdaReports() Then Return False
        If Not fnSetdaMaps() Then Return False
        If Not fnSetdaMapDetails() Then Return False

        If Not fnSetdaGAPB() Then Return False
        If Not fnSetdaScenarios() Then Return False

        If Not fnSetdaVideoSystems() Then Return False
        If Not fnSetdaCameras() Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Each tick starts at most one background run of the scheduler, with TaskRedBr 0.
    ''' </summary>
    Private Sub tmrTACalculate_Tick(sender As Object, e As EventArgs) Handles tmrTACalculate.Tick
        On Error Resume Next

        ' No new thread is started unless fnTACalc_And_SchTasks_ThreadsAreOFF returns True.
        If Not fnTACalc_And_SchTasks_ThreadsAreOFF() Then
            Exit Sub
        End If

        ' The thread is stored on frmKomunikacija so that form can see it. IsBackground lets the
        ' process end without waiting for it.
        frmKomunikacija.threadScheduledTasks = New Thread(Sub() subExecuteScheduledTasks(0)) With {
                    .IsBackground = True,
                    .Priority = ThreadPriority.Normal
                }
        frmKomunikacija.threadScheduledTasks.Start()
    End Sub

    ''' <summary>
    ''' With TaskRedBr 0 it runs the schedule: the first due automatic T&amp;A task (Tip 1), then
    ''' every due report task (Tip 2 mails, Tip 3 saves). Any other value runs only that report task
    ''' for the period ending yesterday, even if disabled, and leaves its schedule unchanged. Every
    ''' run finishes by sending the queued mail records.
    ''' </summary>
    Friend Sub subExecuteScheduledTasks(TaskRedBr As Integer)
        ' Reused for each queued message; every message gets a new list so earlier ones already
        ' added to glistThreadMessages are not changed.
        Dim dataGavaAutomaticTACalc = New List(Of Byte) From {}

        If TaskRedBr = 0 Then
            Dim dr() As DataRow
            Dim blnPerformAutoTask As Boolean

            'AUTOMATIC TACALCULATION
            dr = gdtTasks.Select("Tip = 1 AND EnableTask = True")
            ' Each task is wrapped in its own Try, so one bad row is logged and the loop moves on.
            For Each mrow As DataRow In dr
                Try
                    blnPerformAutoTask = False

                    Dim dtCurrent As DateTime
                    Dim dtCurrentLast As DateTime

                    ' A task seen for the first time gets LastPerformed = Now and no calculation
                    ' in this pass. On this pass dtCurrent is Now, so neither the in-hour test nor
                    ' the catch-up test can succeed.
                    If IsDBNull(mrow("LastPerformed")) Then
                        dtCurrent = Now
                        ' The row change is saved through subDatabaseUpdate and then sent as a
                        ' message holding only RedBr and LastPerformed.
                        mrow("LastPerformed") = dtCurrent
                        subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)

                        Dim drAutomaticTACalc = gdtTasks.NewRow()
                        drAutomaticTACalc("RedBr") = mrow("RedBr")
                        drAutomaticTACalc("LastPerformed") = mrow("LastPerformed")
                        Dim rowAutomaticTACalc() As Byte = fnSerializeAndCompressDATAROW(drAutomaticTACalc)
                        If Not IsNothing(rowAutomaticTACalc) Then
                            dataGavaAutomaticTACalc = New List(Of Byte)
                            ' Message layout: byte &HDF, byte 2, four zero bytes, the payload
                            ' length low byte then high byte, then the compressed row. Only the
                            ' low 16 bits of the length are stored.
                            dataGavaAutomaticTACalc.Add(&HDF)
                            dataGavaAutomaticTACalc.Add(2)
                            dataGavaAutomaticTACalc.AddRange(New Byte(3) {})
                            dataGavaAutomaticTACalc.Add(rowAutomaticTACalc.Count And &HFF)
                            dataGavaAutomaticTACalc.Add((rowAutomaticTACalc.Count >> 8) And &HFF)
                            dataGavaAutomaticTACalc.AddRange(rowAutomaticTACalc)
                            glistThreadMessages.Add(dataGavaAutomaticTACalc)
                        End If
                        drAutomaticTACalc = Nothing
                    Else
                        ' The period starts at 00:00:01 on the date of LastPerformed.
                        ' LastPerformed is stored as the next period start plus Saat hours, so
                        ' only its date is used here.
                        dtCurrent = CDate(mrow("LastPerformed")).Date.AddSeconds(1)
                    End If

                    ' Repeat 1 is daily, 2 weekly and 3 monthly. Each case sets dtCurrentLast to
                    ' 23:59:59 on the last day of the period.
                    Select Case CInt(mrow("Repeat"))
                        Case 1
                            ' A daily task is due in the hour equal to Saat once its period day is
                            ' in the past. The check one hour after Saat on the next day catches up
                            ' when that hour was missed.
                            If Hour(Now) = CInt(mrow("Saat")) Then
                                If dtCurrent.Date < Now.Date Then blnPerformAutoTask = True
                            End If

                            ' Catch-up for a missed hour. With Saat = 2 and dtCurrent at day D
                            ' 00:00:01, it fires after D+1 03:00:01.
                            If dtCurrent.AddHours(25 + CInt(mrow("Saat"))) < Now Then
                                blnPerformAutoTask = True
                            End If

                            ' Example: dtCurrent D 00:00:01 gives dtCurrentLast D 23:59:59.
                            dtCurrentLast = dtCurrent.AddDays(1).AddSeconds(-2)
                        Case 2
                            ' Walks back to the configured weekday, where Monday is 1. DenVoNedela
                            ' must be 1 to 7 for this loop to end.
                            Do While Not Weekday(dtCurrent, FirstDayOfWeek.Monday) = CInt(mrow("DenVoNedela"))
                                dtCurrent = dtCurrent.AddDays(-1)
                            Loop

                            ' The regular run happens on the configured weekday, in hour Saat,
                            ' once the period start is before today.
                            If Weekday(Now, FirstDayOfWeek.Monday) = CInt(mrow("DenVoNedela")) Then
                                If Hour(Now) = CInt(mrow("Saat")) Then
                                    If dtCurrent.Date < Now.Date Then blnPerformAutoTask = True
                                End If
                            End If

                            ' Catch-up once a full week plus Saat hours and one more hour have
                            ' passed since the period start.
                            If dtCurrent.AddDays(7).AddHours(1 + CInt(mrow("Saat"))) < Now Then
                                blnPerformAutoTask = True
                            End If

                            ' Seven days less 2 s: from Monday 00:00:01 the period ends Sunday
                            ' 23:59:59.
                            dtCurrentLast = dtCurrent.AddDays(7).AddSeconds(-2)
                        Case 3
                            ' Walks back to the configured day of the month. The value must be a
                            ' day (1 to 31) that some earlier month reaches, or the loop does not
                            ' end.
                            Do While Not dtCurrent.Day = CInt(mrow("DenVoMesec"))
                                dtCurrent = dtCurrent.AddDays(-1)
                            Loop

                            If Now.Day = CInt(mrow("DenVoMesec")) Then
                                If Hour(Now) = CInt(mrow("Saat")) Then
                                    If dtCurrent.Date < Now.Date Then blnPerformAutoTask = True
                                End If
                            End If

                            ' A monthly task catches up once more than a month, Saat hours and one
                            ' more hour have passed.
                            If dtCurrent.AddMonths(1).AddHours(1 + CInt(mrow("Saat"))) < Now Then
                                blnPerformAutoTask = True
                            End If

                            ' Example: dtCurrent on day 10 00:00:01 gives day 9 of the next month
                            ' 23:59:59.
                            dtCurrentLast = dtCurrent.AddMonths(1).AddSeconds(-2)
                    End Select

                    If blnPerformAutoTask Then
                        ' A period that crosses a month boundary is calculated in two calls, one
                        ' per calendar month. Example: a week from day 28 of a 30-day month to day
                        ' 4 gives day 28 to day 30 23:59:59, then day 1 to day 4.
                        If dtCurrent.Month <> dtCurrentLast.Month Then
                            subCalculateTA(dtCurrent, dtCurrentLast.AddDays(-dtCurrentLast.Day))
                            subCalculateTA(dtCurrentLast.AddDays(1 - dtCurrentLast.Day), dtCurrentLast)
                        Else
                            subCalculateTA(dtCurrent, dtCurrentLast)
                        End If
                        ' Adding 2 s moves to the next period's 00:00:01, and adding Saat hours
                        ' stores the hour the next run is due. Example: D 23:59:59 with Saat 2
                        ' stores D+1 02:00:01.
                        dtCurrentLast = dtCurrentLast.AddSeconds(2)
                        dtCurrentLast = dtCurrentLast.AddHours(CInt(mrow("Saat")))

                        mrow("LastPerformed") = dtCurrentLast
                        subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)

                        Dim drAutomaticTACalc = gdtTasks.NewRow()
                        drAutomaticTACalc("RedBr") = mrow("RedBr")
                        drAutomaticTACalc("LastPerformed") = mrow("LastPerformed")
                        Dim rowAutomaticTACalc() As Byte = fnSerializeAndCompressDATAROW(drAutomaticTACalc)
                        If Not IsNothing(rowAutomaticTACalc) Then
                            dataGavaAutomaticTACalc = New List(Of Byte)
                            dataGavaAutomaticTACalc.Add(&HDF)
                            dataGavaAutomaticTACalc.Add(2)
                            dataGavaAutomaticTACalc.AddRange(New Byte(3) {})
                            dataGavaAutomaticTACalc.Add(rowAutomaticTACalc.Count And &HFF)
                            dataGavaAutomaticTACalc.Add((rowAutomaticTACalc.Count >> 8) And &HFF)
                            dataGavaAutomaticTACalc.AddRange(rowAutomaticTACalc)
                            glistThreadMessages.Add(dataGavaAutomaticTACalc)
                        End If
                        drAutomaticTACalc = Nothing

                        ' Only one automatic calculation runs per pass; a task that is several
                        ' periods behind catches up one period per tick.
                        Exit For
                    End If
                Catch ex As Exception
                    subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Auto T&A Calculation, Exception: ," & ex.Message)
                End Try
            Next ' -------------------------------------------------------------------------------------------
        End If

        Dim rows() As DataRow
        Dim blnGenerateReport As Boolean

        If TaskRedBr = 0 Then
            ' Scheduled runs take every enabled report task. A run for a single task takes its row
            ' by RedBr alone, so a disabled task can still be run by hand.
            rows = gdtTasks.Select("Tip IN (2, 3) AND EnableTask = True")
        Else
            rows = gdtTasks.Select("(Tip IN (2, 3)) AND (RedBr = " & TaskRedBr.ToString & ")")
        End If
        ' Unlike the Tip 1 loop above, every due report task runs in the same pass.
        For Each mrow As DataRow In rows
            Try
                blnGenerateReport = False

                Dim dtCurrent As DateTime
                Dim dtCurrentLast As DateTime

                ' TaskRedBr 0 uses the same scheduling rules as the T&A loop above; any other
                ' value goes to Case Else.
                Select Case TaskRedBr
                    Case 0
                        If IsDBNull(mrow("LastPerformed")) Then
                            dtCurrent = Now
                            mrow("LastPerformed") = dtCurrent
                            subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)

                            Dim drAutomaticTACalc = gdtTasks.NewRow()
                            drAutomaticTACalc("RedBr") = mrow("RedBr")
                            drAutomaticTACalc("LastPerformed") = mrow("LastPerformed")
                            Dim rowAutomaticTACalc() As Byte = fnSerializeAndCompressDATAROW(drAutomaticTACalc)
                            If Not IsNothing(rowAutomaticTACalc) Then
                                dataGavaAutomaticTACalc = New List(Of Byte)
                                dataGavaAutomaticTACalc.Add(&HDF)
                                dataGavaAutomaticTACalc.Add(2)
                                dataGavaAutomaticTACalc.AddRange(New Byte(3) {})
                                dataGavaAutomaticTACalc.Add(rowAutomaticTACalc.Count And &HFF)
                                dataGavaAutomaticTACalc.Add((rowAutomaticTACalc.Count >> 8) And &HFF)
                                dataGavaAutomaticTACalc.AddRange(rowAutomaticTACalc)
                                glistThreadMessages.Add(dataGavaAutomaticTACalc)
                            End If
                            drAutomaticTACalc = Nothing
                        Else
                            dtCurrent = CDate(mrow("LastPerformed")).Date.AddSeconds(1)
                        End If

                        Select Case CInt(mrow("Repeat"))
                            Case 1
                                If Hour(Now) = CInt(mrow("Saat")) Then
                                    If dtCurrent.Date < Now.Date Then blnGenerateReport = True
                                End If

                                If dtCurrent.AddHours(25 + CInt(mrow("Saat"))) < Now Then
                                    blnGenerateReport = True
                                End If

                                dtCurrentLast = dtCurrent.AddDays(1).AddSeconds(-2)
                            Case 2
                                Do While Not Weekday(dtCurrent, FirstDayOfWeek.Monday) = CInt(mrow("DenVoNedela"))
                                    dtCurrent = dtCurrent.AddDays(-1)
                                Loop

                                If Weekday(Now, FirstDayOfWeek.Monday) = CInt(mrow("DenVoNedela")) Then
                                    If Hour(Now) = CInt(mrow("Saat")) Then
                                        If dtCurrent.Date < Now.Date Then blnGenerateReport = True
                                    End If
                                End If

                                If dtCurrent.AddDays(7).AddHours(1 + CInt(mrow("Saat"))) < Now Then
                                    blnGenerateReport = True
                                End If

                                dtCurrentLast = dtCurrent.AddDays(7).AddSeconds(-2)
                            Case 3
                                Do While Not dtCurrent.Day = CInt(mrow("DenVoMesec"))
                                    dtCurrent = dtCurrent.AddDays(-1)
                                Loop

                                If Now.Day = CInt(mrow("DenVoMesec")) Then
                                    If Hour(Now) = CInt(mrow("Saat")) Then
                                        If dtCurrent.Date < Now.Date Then blnGenerateReport = True
                                    End If
                                End If

                                If dtCurrent.AddMonths(1).AddHours(1 + CInt(mrow("Saat"))) < Now Then
                                    blnGenerateReport = True
                                End If

                                dtCurrentLast = dtCurrent.AddMonths(1).AddSeconds(-2)
                        End Select
                    Case Else
                        ' Run by hand, the period always ends at yesterday 23:59:59.
                        dtCurrentLast = Now.Date.AddSeconds(-1)
                        Select Case CInt(mrow("Repeat"))
                            Case 1
                                dtCurrent = dtCurrentLast.Date.AddSeconds(1)
                            Case 2
                                ' Weekly covers the seven days ending yesterday.
                                dtCurrent = dtCurrentLast.Date.AddDays(-6).AddSeconds(1)
                            Case 3
                                ' Monthly starts on today's day of last month. Example: run on day
                                ' 15, the period is day 15 last month to day 14 this month.
                                dtCurrent = dtCurrentLast.Date.AddDays(1).AddMonths(-1).AddSeconds(1)
                        End Select
                        blnGenerateReport = True
                End Select

                If blnGenerateReport Then
                    ' Rows.Find looks the report up through the primary key of gdtReports. When no
                    ' row matches, no file is made, but a scheduled run still advances
                    ' LastPerformed below.
                    Dim rowReport As DataRow = gdtReports.Rows.Find(CInt(mrow("Report")))
                    If Not rowReport Is Nothing Then
                        Dim intFileType As Integer = CInt(mrow("FileType"))

                        ' The file name carries the period's first and last days in dd.MM.yyyy
                        ' form with invariant culture, so it does not change with regional
                        ' settings.
                        Dim strReportFile As String = rowReport.Item("Name").ToString & "_" & dtCurrent.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture) & "_" & dtCurrentLast.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)
                        Dim strReportPath As String
                        If CInt(mrow("Tip")) = 2 Then
                            ' Mailed reports get the current OLE Automation date as a suffix, so
                            ' two runs of the same report and period do not produce the same file
                            ' name.
                            strReportPath = My.Application.Info.DirectoryPath & "\MailReports\" & strReportFile & "__" & Date.Now.ToOADate.ToString
                        Else
                            strReportPath = My.Application.Info.DirectoryPath & "\Saved Reports\" & strReportFile
                        End If

                        ' The report's Tip selects the generator; each one gets mode 3, the stored
                        ' Podatoci, the period, the path without extension, the file type and the
                        ' task's language. A Tip not listed produces no file.
                        Select Case CByte(rowReport.Item("Tip"))
                            Case 1
                                subAccessReport(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 100
                                subTAReport(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 101
                                subTAShort(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 102
                                subMonthlyAbsentReport(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 103
                                subTAEvents(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 104
                                subFirstLastReport(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 105
                                subTAEventsManual(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 106
                                subTAMaster(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 107
                                subTAInOut(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 108
                                subTASummary(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 109
                                subTAAttendance(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 110
                                subTAAbsent2(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 111
                                subTAMaster2(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 112
                                subTAMasterShift(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)
                            Case 200
                                subSystemReport(3, rowReport.Item("Podatoci").ToString, dtCurrent, dtCurrentLast, strReportPath, intFileType, mrow("Jazik").ToString)

                        End Select

                        If CInt(mrow("Tip")) = 2 Then
                            ' A .rptlog record has five lines: the action "send", the recipients
                            ' with spaces removed, the subject (the report file name), the body
                            ' text, and the attachment path with the extension for the chosen file
                            ' type.
                            Dim strRptFileContent As String = "send" & vbNewLine &
                                                     Replace(mrow("Informacii").ToString, " ", "") & vbNewLine &
                                                     strReportFile & vbNewLine &
                                                     My.Resources.MailMessage1 & vbNewLine &
                                                     strReportPath & strCRExtensions(intFileType)
                            System.IO.File.WriteAllText(strReportPath & ".rptlog", strRptFileContent)
                        End If
                    End If

                    ' Only scheduled runs move LastPerformed forward and broadcast it; a run by
                    ' hand leaves the schedule as it was.
                    If TaskRedBr = 0 Then
                        dtCurrentLast = dtCurrentLast.AddSeconds(2)
                        dtCurrentLast = dtCurrentLast.AddHours(CInt(mrow("Saat")))
                        mrow("LastPerformed") = dtCurrentLast
                        subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)

                        Dim drAutomaticTACalc = gdtTasks.NewRow()
                        drAutomaticTACalc("RedBr") = mrow("RedBr")
                        drAutomaticTACalc("LastPerformed") = mrow("LastPerformed")
                        Dim rowAutomaticTACalc() As Byte = fnSerializeAndCompressDATAROW(drAutomaticTACalc)
                        If Not IsNothing(rowAutomaticTACalc) Then
                            dataGavaAutomaticTACalc = New List(Of Byte)
                            dataGavaAutomaticTACalc.Add(&HDF)
                            dataGavaAutomaticTACalc.Add(2)
                            dataGavaAutomaticTACalc.AddRange(New Byte(3) {})
                            dataGavaAutomaticTACalc.Add(rowAutomaticTACalc.Count And &HFF)
                            dataGavaAutomaticTACalc.Add((rowAutomaticTACalc.Count >> 8) And &HFF)
                            dataGavaAutomaticTACalc.AddRange(rowAutomaticTACalc)
                            glistThreadMessages.Add(dataGavaAutomaticTACalc)
                        End If
                        drAutomaticTACalc = Nothing
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "Automatic Reports, Exception: ," & ex.Message)
            End Try
        Next ' -------------------------------------------------------------------------------------------

        ' Mail sending runs on every pass, so records left over from earlier failed sends are
        ' tried again. A missing mail setting or a missing MailReports folder is logged and skips
        ' all mail for this pass.
        Try
            Dim strMailAdress As String = gdtSistem.Select("Parameter = 'mail_Address'").First.Item("Value1").ToString
            Dim strMailPass As String = gdtSistem.Select("Parameter = 'mail_Password'").First.Item("Value1").ToString
            Dim strSmtpServer As String = gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First.Item("Value1").ToString
            ' The port and SSL values are converted with CInt and CBool, so a non-numeric or
            ' non-boolean stored value raises here.
            Dim intSmtpPort As Integer = CInt(gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First.Item("Value1"))
            Dim blnSmtpSsl As Boolean = CBool(gdtSistem.Select("Parameter = 'mail_SSL'").First.Item("Value1"))
            scSmtpClient = New SmtpClient(strSmtpServer, intSmtpPort) With {
                    .Credentials = New System.Net.NetworkCredential(strMailAdress, strMailPass),
                    .EnableSsl = blnSmtpSsl
                }

            ' Also picks up records written moments ago by the report loop above, and the "delete"
            ' records left by fnDeleteFile.
            Dim files() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\MailReports\", "*.rptlog", IO.SearchOption.TopDirectoryOnly)
            For Each strMailReport As String In files
                Try
                    Using sr As New IO.StreamReader(strMailReport)
                    ' The first line selects the action. Any other first line leaves the record
                    ' untouched.
                    Select Case sr.ReadLine
                        Case "send"
                            emailMessage = New MailMessage()
                            ' The recipient line is added as one string, so several addresses must
                            ' be separated by commas.
                            emailMessage.To.Add(sr.ReadLine)
                            emailMessage.From = New MailAddress(strMailAdress)
                            emailMessage.Subject = sr.ReadLine
                            emailMessage.Body = sr.ReadLine & vbNewLine & My.Resources.SentFromPC & " " & My.Computer.Name
                            Dim strAttachment As String = sr.ReadLine
                            Dim strAttachmentProblem As String = ""

                            ' A missing or unattachable report does not stop the mail; the problem
                            ' text and the path are appended to the body instead.
                            If IO.File.Exists(strAttachment) Then
                                Try
                                    attachmentReport = New Attachment(strAttachment)
                                    emailMessage.Attachments.Add(attachmentReport)

                                Catch exMailAttach As Exception
                                    strAttachmentProblem = My.Resources.Mail_CantAttach
                                End Try
                            Else
                                strAttachmentProblem = My.Resources.Mail_CantFindAttachment
                            End If

                            If strAttachmentProblem <> "" Then
                                emailMessage.Body &= strAttachmentProblem & strAttachment
                            End If

                            ' The reader is closed before any deletion because it holds the
                            ' .rptlog file open.
                            Dim blnSuccess As Boolean = subSendMail()
                            sr.Close()

                            ' The record is removed only when both the send and the attachment's
                            ' deletion succeed; otherwise it stays and is read again on a later
                            ' pass.
                            If blnSuccess AndAlso fnDeleteFile(strAttachment) Then
                                fnDeleteFile(strMailReport)
                            End If

                        ' A record written by fnDeleteFile: the second line is the file to delete,
                        ' and the record goes once that succeeds.
                        Case "delete"
                            Dim blnSuccess As Boolean = fnDeleteFile(sr.ReadLine)
                            sr.Close()
                            If blnSuccess Then
                                fnDeleteFile(strMailReport)
                            End If
                    End Select
                    End Using

                Catch exSendMail As Exception
                    subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "/Send mail, Exception: ," & exSendMail.Message)
                End Try
            Next

        Catch exSMTPClient As System.Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "/Create SMTP Client, Exception: ," & exSMTPClient.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False on a failed send after disposing the message and its attachment. On success the attachment
    ''' is disposed so its file can be deleted. The empty catch covers a message that has no
    ''' attachment.
    ''' </summary>
    Friend Function subSendMail() As Boolean
        Try
            ' Relies on scSmtpClient and emailMessage already being set by
            ' subExecuteScheduledTasks.
            scSmtpClient.Send(emailMessage)
        Catch
            emailMessage.Dispose()
            Return False
        End Try

        Try
            attachmentReport.Dispose()
        Catch

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns True when the file is gone, including when it never existed. If deletion fails, it
    ''' writes a "delete" record next to the file so a later mail pass retries it. Since the record
    ''' is named path plus .rptlog, a record that can't be deleted leaves a .rptlog.rptlog record,
    ''' which the same *.rptlog search also finds.
    ''' </summary>
    Friend Function fnDeleteFile(strPath As String) As Boolean
        Try
            If IO.File.Exists(strPath) Then
                IO.File.Delete(strPath)
            End If
            Return True

        Catch exDeleteReportTemp As Exception
            Try
                Dim strRptFileContent As String = "delete" & vbNewLine & strPath
                System.IO.File.WriteAllText(strPath & ".rptlog", strRptFileContent)
                Return False

            Catch

            End Try
        End Try

        Return False
    End Function

    'WatchDog --------------------
    Private Sub tmrWatchDog_Tick(sender As Object, e As EventArgs) Handles tmrWatchDog.Tick
        ' Disabling and re-enabling restarts the timer's interval after subWatchDog returns. On
        ' Error Resume Next makes sure the timer is enabled again even if the call raises.
        On Error Resume Next
        tmrWatchDog.Enabled = False
        subWatchDog(30)
        tmrWatchDog.Enabled = True
    End Sub

    Private Function fnReadInfoFile() As Boolean

        Dim strInfoFilePath As String = My.Application.Info.DirectoryPath & "\Info.txt"

        Dim srInfoFile As IO.StreamReader
        Dim listReaderList As New List(Of String)
        Dim listDesktopReaderList As New List(Of String)

        Try
            If IO.File.Exists(strInfoFilePath) Then
                srInfoFile = New IO.StreamReader(strInfoFilePath)
                gstrSoftwareTitle = srInfoFile.ReadLine
                srInfoFile.ReadLine() 'ReleaseDate
                srInfoFile.ReadLine() 'Version:
                ' A non-numeric line throws and ends in the Catch, which returns False.
                gcolorTitle = Color.FromArgb(CInt(srInfoFile.ReadLine()))
                srInfoFile.ReadLine()
                srInfoFile.ReadLine()

                If srInfoFile.ReadLine().StartsWith("Readers") Then
                    Do Until srInfoFile.EndOfStream
                        ' strInfoFilePath is reused as the line buffer once the file is open.
                        strInfoFilePath = srInfoFile.ReadLine
                        If strInfoFilePath.StartsWith("End Readers") Then Exit Do
                        listReaderList.Add(strInfoFilePath)
                    Loop
                Else
                    Return False
                End If

                ' Only the Controllers header is checked for end of file. If the Desktop Readers
                ' header is missing, ReadLine returns Nothing, which throws and returns False.
                If srInfoFile.EndOfStream() Then Return False
                If srInfoFile.ReadLine().StartsWith("Controllers") Then
                    Do Until srInfoFile.EndOfStream
                        strInfoFilePath = srInfoFile.ReadLine
                        If strInfoFilePath.StartsWith("End Controllers") Then Exit Do
                        ' Controller names go straight into glistControllerNames and are appended
                        ' to whatever it already holds.
                        glistControllerNames.Add(strInfoFilePath)
                    Loop
                Else
                    Return False
                End If

                If srInfoFile.ReadLine().StartsWith("Desktop Readers") Then
                    Do Until srInfoFile.EndOfStream
                        strInfoFilePath = srInfoFile.ReadLine
                        If strInfoFilePath.StartsWith("End Desktop Readers") Then Exit Do
                        listDesktopReaderList.Add(strInfoFilePath)
                    Loop
                Else
                    Return False
                End If

                srInfoFile.Close()
            Else
                srInfoFile = Nothing
                Return False
            End If


            ' The reader type tables are filled only after all three sections were read.
            subSetdaReaderTypes(listReaderList)
            subSetdaDesktopReaderTypes(listDesktopReaderList)

            Return True

        Catch ex As Exception
            Return False

        Finally
            ' Closes the reader on every early Return and on exceptions, not only on the normal
            ' path.
            If srInfoFile IsNot Nothing Then srInfoFile.Close()
            srInfoFile = Nothing
            listReaderList = Nothing
        End Try
    End Function

    'Power state change from Windows
    Private Const WM_POWERBROADCAST As Integer = &H218
    ''' <summary>
    ''' Win32 power broadcast event codes carried in WParam.
    ''' </summary>
    Private Const PBT_APMSUSPEND As Integer = 4
    Private Const PBT_APMRESUMEAUTOMATIC As Integer = &H12
    ''' <summary>
    ''' Watches power broadcast messages. Suspend stores the time and sets gblnPCgoingToSleep.
    ''' Resume clears the flag and writes system event 10003 with the stored time. Every message,
    ''' handled or not, still goes to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_POWERBROADCAST
                ' Only the automatic resume event takes the resume branch and records a resume. The
                ' 5 s sleep blocks the UI thread.
                Select Case m.WParam.ToInt32()
                    Case PBT_APMSUSPEND
                        ' This stored time is what the next resume reports.
                        gPCgoingToSleep_Time = Now
                        gblnPCgoingToSleep = True
                        subWriteLog("Going to Sleep")
                    Case PBT_APMRESUMEAUTOMATIC
                        Threading.Thread.Sleep(5000)
                        gblnPCgoingToSleep = False
                        subWriteSistemEvent(0, 10003, 0, gPCgoingToSleep_Time.ToShortDateString & " " & gPCgoingToSleep_Time.ToLongTimeString(), "")
                        subWriteLog("Resume from Sleep")

                End Select
        End Select

        MyBase.WndProc(m)
    End Sub

End Class
