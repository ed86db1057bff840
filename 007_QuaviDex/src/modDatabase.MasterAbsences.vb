' Builds the module-level data adapters that load and save three tables, MasterDetails, Nastani
' and Odsastva. Each one uses OleDb commands for an Access database or SqlClient commands for SQL
' Server, according to gstrDBType. Each function replaces the adapter held in its global variable
' with a new one. That adapter's insert, update and delete commands map DataRow columns to
' statement parameters, and its select text comes from the caller except for Odsastva on Access.
' Failures are written to the log through subWriteLog and reported as a False result instead of
' being thrown.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32

Partial Module modDatabase

#Region " # Set Adapters "

    '====================================================================================================================
    '====================================================================================================================
    '                                              FUNKCIJI ZA SET NA PODATOCI
    '====================================================================================================================
    '====================================================================================================================

    Friend Function fnSetdaMaster(strFilter As String) As Boolean
        ' Builds gaccdaMaster or gsqldaMaster for MasterDetails, using strFilter as the complete
        ' select text. It returns True when the commands were built, and also when gstrDBType is
        ' neither "Access" nor "SQL", in which case no adapter is touched. Any exception is logged
        ' and yields False. The adapter variable may then already hold the new adapter with only
        ' some of its commands set.
        Try
            Select Case gstrDBType
                Case Is = "Access"
                    ' OleDb binds parameters by position, not by name, so the Parameters.Add calls
                    ' below must follow the order of the ? marks in the statement text; the @
                    ' names are only labels. Moving a column in the SQL without moving its
                    ' parameter would write values into the wrong columns.
                    gaccdaMaster = New OleDbDataAdapter(strFilter, gaccConnectionNastani)
                    ' The update sets every data column except Korisnik and Datum and finds the
                    ' record by RedBr alone. Other columns are not compared with what was loaded,
                    ' so the last save of a row wins.
                    gaccdaMaster.UpdateCommand = New OleDbCommand("UPDATE MasterDetails SET SmenaStart = ?, SmenaStop = ?, InTime = ?, OutTime = ?, LateMark = ?, HalfDay = ?, WeeklyOff = ?, Absent = ?, LateWorking = ?, TotalWork = ?, EarlyArrival = ?, LateArrival = ?, EarlyDeparture = ?, LateDeparture = ?, HalfDayMark = ?, Shift = ? WHERE RedBr = ?", gaccConnectionNastani)
                    gaccdaMaster.UpdateCommand.Parameters.Add("@SmenaStart", OleDbType.Date, 8, "SmenaStart")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@SmenaStop", OleDbType.Date, 8, "SmenaStop")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@InTime", OleDbType.Date, 8, "InTime")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@OutTime", OleDbType.Date, 8, "OutTime")
                    ' SmallInt parameters carry 16-bit values, so whatever is written to these six
                    ' columns must lie between -32768 and 32767.
                    gaccdaMaster.UpdateCommand.Parameters.Add("@LateMark", OleDbType.SmallInt, 2, "LateMark")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@HalfDay", OleDbType.SmallInt, 2, "HalfDay")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@WeeklyOff", OleDbType.SmallInt, 2, "WeeklyOff")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@Absent", OleDbType.SmallInt, 2, "Absent")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@LateWorking", OleDbType.SmallInt, 2, "LateWorking")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@TotalWork", OleDbType.SmallInt, 2, "TotalWork")
                    ' The five flag columns are sent as OleDb Boolean values, matching
                    ' SqlDbType.Bit in the SQL branch.
                    gaccdaMaster.UpdateCommand.Parameters.Add("@EarlyArrival", OleDbType.Boolean, 1, "EarlyArrival")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@LateArrival", OleDbType.Boolean, 1, "LateArrival")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@EarlyDeparture", OleDbType.Boolean, 1, "EarlyDeparture")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@LateDeparture", OleDbType.Boolean, 1, "LateDeparture")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@HalfDayMark", OleDbType.Boolean, 1, "HalfDayMark")
                    gaccdaMaster.UpdateCommand.Parameters.Add("@Shift", OleDbType.Integer, 4, "Shift")
                    ' The key parameter reads the Original version of RedBr, so an update still
                    ' targets the stored record even if RedBr was edited in the DataRow. It is
                    ' added last because its ? is last in the statement.
                    With gaccdaMaster.UpdateCommand.Parameters.Add("@OldRedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    ' A deleted DataRow exposes only its Original values, so the delete parameter
                    ' must use DataRowVersion.Original; reading the Current version of a deleted
                    ' row raises an exception.
                    gaccdaMaster.DeleteCommand = New OleDbCommand("DELETE FROM MasterDetails WHERE RedBr = ?", gaccConnectionNastani)

                    With gaccdaMaster.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' RedBr is not part of the insert, so its value comes from the database side.
                    ' The Access insert does not read that value back, so an added DataRow keeps
                    ' whatever RedBr it had in the DataTable.
                    gaccdaMaster.InsertCommand = New OleDbCommand("INSERT INTO MasterDetails (Korisnik, Datum, SmenaStart, SmenaStop, InTime, OutTime, LateMark, HalfDay, WeeklyOff, Absent, LateWorking, TotalWork, EarlyArrival, LateArrival, EarlyDeparture, LateDeparture, HalfDayMark, Shift) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnectionNastani)
                    ' Korisnik and Datum are written only here; the update never changes them, so
                    ' a record's Korisnik and Datum stay as inserted.
                    gaccdaMaster.InsertCommand.Parameters.Add("@Korisnik", OleDbType.Integer, 4, "Korisnik")
                    gaccdaMaster.InsertCommand.Parameters.Add("@Datum", OleDbType.Date, 8, "Datum")
                    gaccdaMaster.InsertCommand.Parameters.Add("@SmenaStart", OleDbType.Date, 8, "SmenaStart")
                    gaccdaMaster.InsertCommand.Parameters.Add("@SmenaStop", OleDbType.Date, 8, "SmenaStop")
                    gaccdaMaster.InsertCommand.Parameters.Add("@InTime", OleDbType.Date, 8, "InTime")
                    gaccdaMaster.InsertCommand.Parameters.Add("@OutTime", OleDbType.Date, 8, "OutTime")
                    gaccdaMaster.InsertCommand.Parameters.Add("@LateMark", OleDbType.SmallInt, 2, "LateMark")
                    gaccdaMaster.InsertCommand.Parameters.Add("@HalfDay", OleDbType.SmallInt, 2, "HalfDay")
                    gaccdaMaster.InsertCommand.Parameters.Add("@WeeklyOff", OleDbType.SmallInt, 2, "WeeklyOff")
                    gaccdaMaster.InsertCommand.Parameters.Add("@Absent", OleDbType.SmallInt, 2, "Absent")
                    gaccdaMaster.InsertCommand.Parameters.Add("@LateWorking", OleDbType.SmallInt, 2, "LateWorking")
                    gaccdaMaster.InsertCommand.Parameters.Add("@TotalWork", OleDbType.SmallInt, 2, "TotalWork")
                    gaccdaMaster.InsertCommand.Parameters.Add("@EarlyArrival", OleDbType.Boolean, 1, "EarlyArrival")
                    gaccdaMaster.InsertCommand.Parameters.Add("@LateArrival", OleDbType.Boolean, 1, "LateArrival")
                    gaccdaMaster.InsertCommand.Parameters.Add("@EarlyDeparture", OleDbType.Boolean, 1, "EarlyDeparture")
                    gaccdaMaster.InsertCommand.Parameters.Add("@LateDeparture", OleDbType.Boolean, 1, "LateDeparture")
                    gaccdaMaster.InsertCommand.Parameters.Add("@HalfDayMark", OleDbType.Boolean, 1, "HalfDayMark")
                    gaccdaMaster.InsertCommand.Parameters.Add("@Shift", OleDbType.Integer, 4, "Shift")
                Case Is = "SQL"
                    gsqldaMaster = New SqlClient.SqlDataAdapter(strFilter, gsqlConnection)
                    ' SqlClient binds by name, so each parameter name must match its @ marker in
                    ' the text, and the order of the Add calls does not matter. The key is named
                    ' @OldRedBr and reads the Original row version, for the same reason as in the
                    ' Access branch.
                    gsqldaMaster.UpdateCommand = New SqlClient.SqlCommand("UPDATE MasterDetails SET SmenaStart = @SmenaStart, SmenaStop = @SmenaStop, InTime = @InTime, OutTime = @OutTime, LateMark = @LateMark, HalfDay = @HalfDay, WeeklyOff = @WeeklyOff, Absent = @Absent, LateWorking = @LateWorking, TotalWork = @TotalWork, EarlyArrival = @EarlyArrival, LateArrival = @LateArrival, EarlyDeparture = @EarlyDeparture, LateDeparture = @LateDeparture, HalfDayMark = @HalfDayMark, Shift = @Shift WHERE RedBr = @OldRedBr", gsqlConnection)
                    gsqldaMaster.UpdateCommand.Parameters.Add("@SmenaStart", SqlDbType.DateTime, 8, "SmenaStart")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@SmenaStop", SqlDbType.DateTime, 8, "SmenaStop")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@InTime", SqlDbType.DateTime, 8, "InTime")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@OutTime", SqlDbType.DateTime, 8, "OutTime")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@LateMark", SqlDbType.SmallInt, 2, "LateMark")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@HalfDay", SqlDbType.SmallInt, 2, "HalfDay")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@WeeklyOff", SqlDbType.SmallInt, 2, "WeeklyOff")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@Absent", SqlDbType.SmallInt, 2, "Absent")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@LateWorking", SqlDbType.SmallInt, 2, "LateWorking")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@TotalWork", SqlDbType.SmallInt, 2, "TotalWork")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@EarlyArrival", SqlDbType.Bit, 1, "EarlyArrival")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@LateArrival", SqlDbType.Bit, 1, "LateArrival")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@EarlyDeparture", SqlDbType.Bit, 1, "EarlyDeparture")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@LateDeparture", SqlDbType.Bit, 1, "LateDeparture")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@HalfDayMark", SqlDbType.Bit, 1, "HalfDayMark")
                    gsqldaMaster.UpdateCommand.Parameters.Add("@Shift", SqlDbType.Int, 4, "Shift")

                    With gsqldaMaster.UpdateCommand.Parameters.Add("@OldRedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaMaster.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM MasterDetails WHERE RedBr = @RedBr", gsqlConnection)

                    With gsqldaMaster.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gsqldaMaster.InsertCommand = New SqlClient.SqlCommand("INSERT INTO MasterDetails (Korisnik, Datum, SmenaStart, SmenaStop, InTime, OutTime, LateMark, HalfDay, WeeklyOff, Absent, LateWorking, TotalWork, EarlyArrival, LateArrival, EarlyDeparture, LateDeparture, HalfDayMark, Shift) VALUES (@Korisnik, @Datum, @SmenaStart, @SmenaStop, @InTime, @OutTime, @LateMark, @HalfDay, @WeeklyOff, @Absent, @LateWorking, @TotalWork, @EarlyArrival, @LateArrival, @EarlyDeparture, @LateDeparture, @HalfDayMark, @Shift)", gsqlConnection)
                    gsqldaMaster.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
                    ' Datum is sent as SqlDbType.Date, which keeps only the calendar day, so any
                    ' time part in the DataRow value is dropped on insert; the four time columns
                    ' use DateTime and keep it.
                    gsqldaMaster.InsertCommand.Parameters.Add("@Datum", SqlDbType.Date, 3, "Datum")
                    gsqldaMaster.InsertCommand.Parameters.Add("@SmenaStart", SqlDbType.DateTime, 8, "SmenaStart")
                    gsqldaMaster.InsertCommand.Parameters.Add("@SmenaStop", SqlDbType.DateTime, 8, "SmenaStop")
                    gsqldaMaster.InsertCommand.Parameters.Add("@InTime", SqlDbType.DateTime, 8, "InTime")
                    gsqldaMaster.InsertCommand.Parameters.Add("@OutTime", SqlDbType.DateTime, 8, "OutTime")
                    gsqldaMaster.InsertCommand.Parameters.Add("@LateMark", SqlDbType.SmallInt, 2, "LateMark")
                    gsqldaMaster.InsertCommand.Parameters.Add("@HalfDay", SqlDbType.SmallInt, 2, "HalfDay")
                    gsqldaMaster.InsertCommand.Parameters.Add("@WeeklyOff", SqlDbType.SmallInt, 2, "WeeklyOff")
                    gsqldaMaster.InsertCommand.Parameters.Add("@Absent", SqlDbType.SmallInt, 2, "Absent")
                    gsqldaMaster.InsertCommand.Parameters.Add("@LateWorking", SqlDbType.SmallInt, 2, "LateWorking")
                    gsqldaMaster.InsertCommand.Parameters.Add("@TotalWork", SqlDbType.SmallInt, 2, "TotalWork")
                    gsqldaMaster.InsertCommand.Parameters.Add("@EarlyArrival", SqlDbType.Bit, 1, "EarlyArrival")
                    gsqldaMaster.InsertCommand.Parameters.Add("@LateArrival", SqlDbType.Bit, 1, "LateArrival")
                    gsqldaMaster.InsertCommand.Parameters.Add("@EarlyDeparture", SqlDbType.Bit, 1, "EarlyDeparture")
                    gsqldaMaster.InsertCommand.Parameters.Add("@LateDeparture", SqlDbType.Bit, 1, "LateDeparture")
                    gsqldaMaster.InsertCommand.Parameters.Add("@HalfDayMark", SqlDbType.Bit, 1, "HalfDayMark")
                    gsqldaMaster.InsertCommand.Parameters.Add("@Shift", SqlDbType.Int, 4, "Shift")
            End Select

            ' True only reports that the command objects were built. No connection is opened and
            ' no SQL runs here, so mistakes in statement text or column names show up only when
            ' the adapter is used.
            Return True
        Catch ex As Exception
            ' The log entry starts with the method name, which tells which of the adapters failed
            ' to build.
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Builds gaccdaNastaniManual or gsqldaNastaniManual over Nastani, with strFilter as the select
    ''' text. Only delete and insert commands are set, so an adapter update handles added or deleted
    ''' rows, while a modified row makes the update fail for lack of an update command. Access uses
    ''' its own connection, gaccConnectionNastaniManual, while SQL shares gsqlConnection with the
    ''' other adapters.
    ''' </summary>
    Friend Function fnSetdaNastaniManual(strFilter As String) As Boolean
        Try
            Select Case gstrDBType
                Case Is = "Access"
                    gaccdaNastaniManual = New OleDbDataAdapter(strFilter, gaccConnectionNastaniManual)
                    gaccdaNastaniManual.DeleteCommand = New OleDbCommand("DELETE FROM Nastani WHERE RedBr = ?", gaccConnectionNastaniManual)

                    With gaccdaNastaniManual.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The four ? marks take Vreme, Nastan, Korisnik and Citac in that order, so
                    ' the parameters below are added in the same sequence.
                    gaccdaNastaniManual.InsertCommand = New OleDbCommand("INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac) VALUES (?, ?, ?, ?)", gaccConnectionNastaniManual)
                    gaccdaNastaniManual.InsertCommand.Parameters.Add("@Vreme", OleDbType.Date, 8, "Vreme")
                    gaccdaNastaniManual.InsertCommand.Parameters.Add("@Nastan", OleDbType.Integer, 4, "Nastan")
                    gaccdaNastaniManual.InsertCommand.Parameters.Add("@Korisnik", OleDbType.Integer, 4, "Korisnik")
                    gaccdaNastaniManual.InsertCommand.Parameters.Add("@Citac", OleDbType.Integer, 4, "Citac")
                Case Is = "SQL"
                    gsqldaNastaniManual = New SqlClient.SqlDataAdapter(strFilter, gsqlConnection)
                    gsqldaNastaniManual.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Nastani WHERE RedBr = @RedBr", gsqlConnection)

                    With gsqldaNastaniManual.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The batch inserts the row and then selects it back by SCOPE_IDENTITY(), the
                    ' identity value created in this scope. With the command's default
                    ' UpdatedRowSource, the adapter copies that returned row into the DataRow, so
                    ' the new RedBr is present for a later delete. The Access insert has no such
                    ' read-back.
                    gsqldaNastaniManual.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac)" & "VALUES (@Vreme, @Nastan, @Korisnik, @Citac); SELECT * FROM Nastani WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)
                    gsqldaNastaniManual.InsertCommand.Parameters.Add("@Vreme", SqlDbType.DateTime, 8, "Vreme")
                    gsqldaNastaniManual.InsertCommand.Parameters.Add("@Nastan", SqlDbType.Int, 4, "Nastan")
                    gsqldaNastaniManual.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")
                    gsqldaNastaniManual.InsertCommand.Parameters.Add("@Citac", SqlDbType.Int, 4, "Citac")
            End Select

            Return True
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Builds gaccdaOdsastva or gsqldaOdsastva for Odsastva, whose rows hold 31 SmallInt columns D1
    ''' to D31. On Access the select text is fixed to all rows of Odsastva, and the insert writes
    ''' only Korisnik and the D columns. On SQL the select text is strFilter, and the insert also
    ''' writes Godina and Mesec.
    ''' </summary>
    Friend Function fnSetdaOdsastva(strFilter As String) As Boolean
        Try
            Select Case gstrDBType
                Case Is = "Access"
                    gaccdaOdsastva = New OleDbDataAdapter("SELECT * FROM Odsastva", gaccConnectionNastani)
                    gaccdaOdsastva.UpdateCommand = New OleDbCommand("UPDATE Odsastva SET D1 = ?, D2 = ?, D3 = ?, D4 = ?, D5 = ?, D6 = ?, D7 = ?, D8 = ?, D9 = ?, D10 = ?, D11 = ?, D12 = ?, D13 = ?, D14 = ?, D15 = ?, D16 = ?, D17 = ?, D18 = ?, D19 = ?, D20 = ?, D21 = ?, D22 = ?, D23 = ?, D24 = ?, D25 = ?, D26 = ?, D27 = ?, D28 = ?, D29 = ?, D30 = ?, D31 = ? WHERE RedBr = ?", gaccConnectionNastani)

                    ' Parameter names are padded while source columns are not: i = 5 gives the
                    ' name @D05 and the column D5. Only the order matters on Access, and the loop
                    ' adds D1 to D31 to match the SET list, before the key parameter.
                    For i = 1 To 31
                        gaccdaOdsastva.UpdateCommand.Parameters.Add("@D" & Format(i, "00"), OleDbType.SmallInt, 2, "D" & i.ToString)
                    Next

                    With gaccdaOdsastva.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    gaccdaOdsastva.DeleteCommand = New OleDbCommand("DELETE FROM Odsastva WHERE RedBr = ?", gaccConnectionNastani)

                    With gaccdaOdsastva.DeleteCommand.Parameters.Add("@RedBr", OleDbType.Integer)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' The 32 ? marks take Korisnik first, added just below, and then the 31 D
                    ' values from the loop, in column order.
                    gaccdaOdsastva.InsertCommand = New OleDbCommand("INSERT INTO Odsastva (Korisnik, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnectionNastani)
                    gaccdaOdsastva.InsertCommand.Parameters.Add("@Korisnik", OleDbType.Integer, 4, "Korisnik")

                    For i = 1 To 31
                        gaccdaOdsastva.InsertCommand.Parameters.Add("@D" & Format(i, "00"), OleDbType.SmallInt, 2, "D" & i.ToString)
                    Next

                Case Is = "SQL"
                    gsqldaOdsastva = New SqlClient.SqlDataAdapter(strFilter, gsqlConnection)
                    gsqldaOdsastva.UpdateCommand = New SqlClient.SqlCommand("UPDATE Odsastva SET D1 = @D1, D2 = @D2, D3 = @D3, D4 = @D4, D5 = @D5, D6 = @D6, D7 = @D7, D8 = @D8, D9 = @D9, D10 = @D10, D11 = @D11, D12 = @D12, D13 = @D13, D14 = @D14, D15 = @D15, D16 = @D16, D17 = @D17, D18 = @D18, D19 = @D19, D20 = @D20, D21 = @D21, D22 = @D22, D23 = @D23, D24 = @D24, D25 = @D25, D26 = @D26, D27 = @D27, D28 = @D28, D29 = @D29, D30 = @D30, D31 = @D31 WHERE RedBr = @OldRedBr", gsqlConnection)

                    For i = 1 To 31
                        ' The update text uses unpadded markers such as @D7, so these names are
                        ' built with i.ToString. The insert below uses padded markers such as @D07
                        ' and builds its names with Format(i, "00"). Each statement works only
                        ' with its own naming, since SqlClient matches parameters by name.
                        gsqldaOdsastva.UpdateCommand.Parameters.Add("@D" & i.ToString, SqlDbType.SmallInt, 2, "D" & i.ToString)
                    Next

                    With gsqldaOdsastva.UpdateCommand.Parameters.Add("@OldRedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With
                    gsqldaOdsastva.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM Odsastva WHERE RedBr = @RedBr", gsqlConnection)

                    With gsqldaOdsastva.DeleteCommand.Parameters.Add("@RedBr", SqlDbType.Int)
                        .SourceColumn = "RedBr"
                        .SourceVersion = DataRowVersion.Original
                    End With

                    ' Besides the D columns, the SQL insert takes Godina and Mesec from the
                    ' DataRow, so rows added on SQL must carry those columns. The update never
                    ' changes them, nor Korisnik.
                    gsqldaOdsastva.InsertCommand = New SqlClient.SqlCommand("INSERT INTO Odsastva (Korisnik, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16, D17, D18, D19, D20, D21, D22, D23, D24, D25, D26, D27, D28, D29, D30, D31, Godina, Mesec) VALUES (@Korisnik, @D01, @D02, @D03, @D04, @D05, @D06, @D07, @D08, @D09, @D10, @D11, @D12, @D13, @D14, @D15, @D16, @D17, @D18, @D19, @D20, @D21, @D22, @D23, @D24, @D25, @D26, @D27, @D28, @D29, @D30, @D31, @Godina, @Mesec)", gsqlConnection)
                    gsqldaOdsastva.InsertCommand.Parameters.Add("@Korisnik", SqlDbType.Int, 4, "Korisnik")

                    For i = 1 To 31
                        gsqldaOdsastva.InsertCommand.Parameters.Add("@D" & Format(i, "00"), SqlDbType.SmallInt, 2, "D" & i.ToString)
                    Next

                    gsqldaOdsastva.InsertCommand.Parameters.Add("@Godina", SqlDbType.SmallInt, 2, "Godina")
                    ' Mesec is sent as TinyInt, which holds 0 to 255, and Godina as SmallInt.
                    gsqldaOdsastva.InsertCommand.Parameters.Add("@Mesec", SqlDbType.TinyInt, 1, "Mesec")
            End Select

            Return True
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

#End Region

#Region " # For SQL Databases Only "

#End Region

End Module
