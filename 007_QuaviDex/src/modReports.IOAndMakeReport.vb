Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module modReports
    ''' <summary>
    ''' Splits the request on "|" and needs exactly eight tokens. Token 0 is never read, tokens 1–4
    ''' are parsed with the invariant culture, and tokens 5–7 carry the same-day flag, report name
    ''' and filter. It returns the filled table, or Nothing on a wrong token count, any parse or
    ''' query exception, or an Access setup with no month files.
    ''' </summary>
    Friend Function fnIOReports(ByVal strReport As String) As DataTable
        Dim strTokens() As String
        Try
            strTokens = Split(strReport, "|")
            If strTokens.Length <> 8 Then Return Nothing

            ' The "M/d/yyyy" pattern accepts one- or two-digit months and days. The time bounds
            ' must also include a 24-hour "HH:mm" part, or ParseExact throws and the catch returns
            ' Nothing.
            Dim datumOd As Date = Date.ParseExact(strTokens(1), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim datumDo As Date = Date.ParseExact(strTokens(2), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim vremeOd As Date = Date.ParseExact(strTokens(3), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim vremeDo As Date = Date.ParseExact(strTokens(4), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            ' Only the exact text "True" sets the flag; "true" or "TRUE" give False.
            Dim blnSameDay As Boolean = (strTokens(5) = "True")
            Dim strReportName As String = strTokens(6)
            Dim strQueryFilter As String = strTokens(7)

            ' The table name matters: subReportDatabaseFill_With_UTC_DateTime uses TableName as
            ' the FROM target of its column-setup query, so renaming it changes that query.
            Dim tabela As New DataTable("Nastani")
            Dim listMonths As List(Of String) = New List(Of String)
            ' For Access, each list entry is used as a database file path below, so rows come from
            ' one file per entry. The SQL branches never read the list.
            listMonths = fnCreateListOfMonths(datumOd, datumDo)
            ' Only Access needs month files; with SQL Server an empty list is allowed and the
            ' query still runs.
            If gstrDBType = "Access" AndAlso listMonths.Count = 0 Then Return Nothing
            Select Case strReportName
                Case "crFI.rpt"
                    Select Case gstrDBType
                        Case "Access"
                            ' Every file's rows are appended into the same table. ORDER BY sorts
                            ' within each file, so the overall order across files follows the
                            ' order of the list.
                            For Each strAccessDBfile As String In listMonths
                                ' The shared global connection is repointed at the current file on
                                ' each pass. This happens before subSetdaNastani receives the
                                ' query for that pass, and gaccdaNastani is the adapter then
                                ' filled.
                                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strAccessDBfile & ";Jet OLEDB:Database Password=" + "YOUR_DB_PASSWORD"
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.FI, Nastani.Nastan FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme")
                                subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", gaccdaNastani, Nothing)
                            Next
                        Case Else
                            ' strQueryFilter is inserted verbatim after WHERE, and the time-filter
                            ' text is appended directly after it. Together they must form one
                            ' valid condition.
                            Dim myReportsAdapterSQL = New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.FI, Nastani.Nastan FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme", gsqlConnection)
                            subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", Nothing, myReportsAdapterSQL)
                    End Select
                Case "FOReport"
                    Select Case gstrDBType
                        Case "Access"
                            For Each strAccessDBfile As String In listMonths
                                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strAccessDBfile & ";Jet OLEDB:Database Password=" + "YOUR_DB_PASSWORD"
                                ' FO is aliased as FI so the rows match the column names crFI.rpt
                                ' reads; subMakeReport loads that same layout for FOReport.
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.FO AS FI, Nastani.Nastan FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme")
                                subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", gaccdaNastani, Nothing)
                            Next
                        Case Else
                            Dim myReportsAdapterSQL = New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.FO AS FI, Nastani.Nastan FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme", gsqlConnection)
                            subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", Nothing, myReportsAdapterSQL)
                    End Select

                Case "DoorsReport"
                    Select Case gstrDBType
                        Case "Access"
                            For Each strAccessDBfile As String In listMonths
                                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strAccessDBfile & ";Jet OLEDB:Database Password=" + "YOUR_DB_PASSWORD"
                                ' Vrata is aliased as FI for the same shared layout. The column
                                ' order differs from the other queries, but the report binds by
                                ' name.
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Nastan, Nastani.Vrata AS FI FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme")
                                subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", gaccdaNastani, Nothing)
                            Next
                        Case Else
                            Dim myReportsAdapterSQL = New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Nastan, Nastani.Vrata AS FI FROM Nastani WHERE " & strQueryFilter & fnAddTimeFilter(datumOd, datumDo, vremeOd, vremeDo, blnSameDay) & " ORDER BY Nastani.Vreme", gsqlConnection)
                            subReportDatabaseFill_With_UTC_DateTime(tabela, "Nastani.Vreme", Nothing, myReportsAdapterSQL)
                    End Select
            End Select
            ' A report name that matches none of the cases returns the empty, column-less table
            ' rather than Nothing.
            Return tabela
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds the target path by appending the extension that strCRExtensions holds for
    ''' intFileType, then exports in the matching Crystal format. It returns the path, or "" when
    ''' the export or the array lookup throws. A code outside 1–15 exports nothing but still returns
    ''' the path.
    ''' </summary>
    Friend Function fnSaveReportToFile(ByRef rdReport As ReportDocument, ByVal intFileType As Integer, ByVal strFileName As String) As String
        Dim strCompleteFilePath As String = ""
        Try
            ' strCRExtensions must use the same numbering as the cases below. For example, index 5
            ' is the PDF case, so its entry should be the PDF extension.
            strCompleteFilePath = strFileName + strCRExtensions(intFileType)
            Select Case intFileType
                Case 1
                    rdReport.ExportToDisk(ExportFormatType.CrystalReport, strCompleteFilePath)
                Case 2
                    rdReport.ExportToDisk(ExportFormatType.RichText, strCompleteFilePath)
                Case 3
                    rdReport.ExportToDisk(ExportFormatType.WordForWindows, strCompleteFilePath)
                Case 4
                    rdReport.ExportToDisk(ExportFormatType.Excel, strCompleteFilePath)
                Case 5
                    rdReport.ExportToDisk(ExportFormatType.PortableDocFormat, strCompleteFilePath)
                Case 6
                    rdReport.ExportToDisk(ExportFormatType.HTML32, strCompleteFilePath)
                Case 7
                    rdReport.ExportToDisk(ExportFormatType.HTML40, strCompleteFilePath)
                Case 8
                    rdReport.ExportToDisk(ExportFormatType.ExcelRecord, strCompleteFilePath)
                Case 9
                    rdReport.ExportToDisk(ExportFormatType.Text, strCompleteFilePath)
                Case 10
                    rdReport.ExportToDisk(ExportFormatType.CharacterSeparatedValues, strCompleteFilePath)
                Case 11
                    rdReport.ExportToDisk(ExportFormatType.TabSeperatedText, strCompleteFilePath)
                Case 12
                    rdReport.ExportToDisk(ExportFormatType.EditableRTF, strCompleteFilePath)
                Case 13
                    rdReport.ExportToDisk(ExportFormatType.Xml, strCompleteFilePath)
                Case 14
                    rdReport.ExportToDisk(ExportFormatType.RPTR, strCompleteFilePath)
                Case 15
                    rdReport.ExportToDisk(ExportFormatType.ExcelWorkbook, strCompleteFilePath)
            End Select
            Return strCompleteFilePath
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Loads the .rpt layout from the Reports folder beside the executable and sets each named text
    ''' object. It then binds gdsReport and applies the global selection formula, so gstrReport,
    ''' gdsReport and the other globals must be prepared before the call.
    ''' </summary>
    Friend Sub subMakeReport(ByRef rdReport As ReportDocument, ByVal Jazik As String, ByVal dateFrom As Date, ByVal dateTo As Date)
        Try
            Dim dan As String
            Dim strInfo As String
            Dim strReportFilePath As String = My.Application.Info.DirectoryPath & "\Reports" & "\"
            ' FOReport, DoorsReport and HardwareReport have no layout of their own and reuse
            ' crFI.rpt. Every other value is taken as a file name inside Reports.
            Select Case gstrReport
                Case "FOReport", "DoorsReport", "HardwareReport"
                    strReportFilePath = strReportFilePath + "crFI.rpt"
                Case Else
                    strReportFilePath += gstrReport
            End Select

            ' A load failure is only logged here, and the method carries on with the steps below.
            Try
                rdReport.Load(strReportFilePath)
            Catch ex As Exception
                subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            End Try

            ' This declares 32 slots (0–31). Only 0–30 are filled, and only for the two TA
            ' reports; otherwise every slot stays Nothing.
            Dim arrDays(31) As String

            Select Case gstrReport
                Case "crTADetailed.rpt", "crAbsent.rpt"
                    ' Each slot holds a day-of-month number while within dateTo, else "". If
                    ' dateTo is three days after dateFrom, slots 0–3 get numbers and 4–30 are
                    ' blank. Starting on the 30th of a 30-day month yields 30, 1, 2, 3.
                    For i As Integer = 0 To 30
                        If DateAdd("d", i, dateFrom) <= dateTo Then
                            arrDays(i) = DateAdd("d", i, dateFrom).Day.ToString
                        Else
                            arrDays(i) = ""
                        End If
                    Next
            End Select
            ' Only text objects are visited. With Select Case True, the first name pattern that
            ' matches decides, and unmatched objects keep their designed text.
            For Each field As TextObject In rdReport.ReportDefinition.ReportObjects.OfType(Of CrystalDecisions.CrystalReports.Engine.TextObject)()
                Select Case True
                    Case field.Name Like "rep*"
                        ' The resource key is the field name plus the language suffix; for
                        ' example, field "repX" with Jazik "EN" reads "repXEN". A missing resource
                        ' sets the text to Nothing.
                        strInfo = My.Resources.ResourceManager.GetString(field.Name + Jazik)
                        field.Text = strInfo
                    Case field.Name Like "TAWorked*"
                        ' Mid is 1-based and "TAWorked" is 8 characters, so "TAWorked12" yields
                        ' "12", which is used as RedBr. If no row has that RedBr, FirstOrDefault
                        ' gives Nothing and the .Item call throws. The outer handler then logs it,
                        ' and the remaining fields and the data binding are skipped.
                        dan = Mid(field.Name, 9, field.Name.Length - 8)
                        strInfo = gdtTAEvents.Select("RedBr = " + dan).FirstOrDefault().Item("L" + Jazik).ToString
                        field.Text = strInfo
                    ' A Like pattern without wildcards matches only that exact name.
                    Case field.Name Like "txtFilter"
                        field.Text = gstrRepFilter
                    Case field.Name Like "txtReportTitle"
                        field.Text = gstrReportTitle

                    Case field.Name Like "imeFI"
                        ' The heading depends on which report was requested, not on the loaded
                        ' file, since three of these names share crFI.rpt.
                        Select Case gstrReport
                            Case "crFI.rpt"
                                strInfo = My.Resources.ResourceManager.GetString("repFI" + Jazik)
                                field.Text = strInfo
                            Case "FOReport"
                                strInfo = My.Resources.ResourceManager.GetString("repFO" + Jazik)
                                field.Text = strInfo
                            Case "DoorsReport"
                                strInfo = My.Resources.ResourceManager.GetString("repDoor" + Jazik)
                                field.Text = strInfo
                            Case "HardwareReport"
                                strInfo = My.Resources.ResourceManager.GetString("repReader" + Jazik)
                                field.Text = strInfo
                        End Select
                    Case field.Name Like "Den*"
                        ' "Den" is 3 characters, so "Den5" maps to number 5 and slot 4. A field
                        ' numbered 0 or above 32 indexes outside the array and throws.
                        field.Text = arrDays(CInt(Mid(field.Name, 4, field.Name.Length - 3)) - 1)

                    Case field.Name Like "txtCompanyDetails"
                        ' Company details are shown only when the ShowCDInReports row exists and
                        ' its Value1 converts to True. A missing row or a false value blanks the
                        ' field.
                        Dim drShowCompanyDetails As DataRow = gdtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault()
                        If Not IsNothing(drShowCompanyDetails) Then
                            If CBool(drShowCompanyDetails("Value1")) Then
                                Dim drCompanyDetails As DataRow = gdtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault()
                                If Not IsNothing(drCompanyDetails) Then
                                    field.Text = drCompanyDetails("Value1").ToString()
                                Else
                                    field.Text = ""
                                End If
                            Else
                                field.Text = ""
                            End If
                        Else
                            field.Text = ""
                        End If


                End Select
            Next

            ' The data source is bound after the text fields are set. gdsReport must already hold
            ' its tables, for example those added by the subFillDatasetWith_ methods.
            rdReport.SetDataSource(gdsReport)
            rdReport.RecordSelectionFormula = gstrRecordSelectionFormula
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Adds a copy of gdtEvents to gdsReport, with the column for the chosen language renamed to
    ''' Description; the global table itself stays unchanged. Under On Error Resume Next, a missing
    ''' language column leaves the name unchanged, and a failed Add is passed over silently.
    ''' </summary>
    Friend Sub subFillDatasetWith_Events(ByVal strLanguage As String)
        On Error Resume Next
        Dim dtTemp As New DataTable
        dtTemp = gdtEvents.Copy
        dtTemp.Columns.Item("L" + strLanguage).ColumnName = "Description"
        dtTemp.Columns.Item("Event").ColumnName = "Event"

        gdsReport.Tables.Add(dtTemp)
        dtTemp = Nothing
    End Sub
    ''' <summary>
    ''' Does the same as the event version, but for gdtTAEvents, so the report can look up TA
    ''' descriptions by RedBr.
    ''' </summary>
    Friend Sub subFillDatasetWith_TAEvents(ByVal strLanguage As String)
        On Error Resume Next
        Dim dtTemp As New DataTable
        dtTemp = gdtTAEvents.Copy
        dtTemp.Columns.Item("L" + strLanguage).ColumnName = "Description"
        dtTemp.Columns.Item("RedBr").ColumnName = "RedBr"

        gdsReport.Tables.Add(dtTemp)
        dtTemp = Nothing
    End Sub
    ''' <summary>
    ''' Before loading real rows, it runs a narrow query that selects only the named date column(s)
    ''' with WHERE RedBr = 0, so those columns exist with type Date. It sets each Date column to
    ''' Utc, restores the caller's command text and fills again with it.
    ''' </summary>
    Private Sub subReportDatabaseFill_With_UTC_DateTime(ByRef tabelaRep As DataTable, ByRef strDateTimeColumns As String, ByRef adapterAccess As OleDb.OleDbDataAdapter, ByRef adapterSQL As SqlClient.SqlDataAdapter)
        Try
            Select Case gstrDBType
                Case "Access"
                    ' For Access, setup runs only while the table is empty. Later month files
                    ' append to columns already configured on the first pass.
                    If tabelaRep.Rows.Count = 0 Then
                        Dim originalCommand As String = adapterAccess.SelectCommand.CommandText
                        ' The FROM target comes from tabelaRep.TableName, so the table name must
                        ' match a real table that has a RedBr column.
                        adapterAccess.SelectCommand.CommandText = "SELECT " + strDateTimeColumns + " FROM " + tabelaRep.TableName + " WHERE RedBr = 0"
                        adapterAccess.Fill(tabelaRep)
                        For Each col As DataColumn In tabelaRep.Columns
                            If col.DataType Is GetType(Date) Then
                                ' The mode is set between the setup fill and the main fill, so
                                ' rows from the main query load into a column already marked Utc.
                                col.DateTimeMode = DataSetDateTime.Utc
                            End If
                        Next
                        adapterAccess.SelectCommand.CommandText = originalCommand
                    End If
                    adapterAccess.Fill(tabelaRep)
                Case Else
                    Dim originalCommand As String = adapterSQL.SelectCommand.CommandText
                    adapterSQL.SelectCommand.CommandText = "SELECT " + strDateTimeColumns + " FROM " + tabelaRep.TableName + " WHERE RedBr = 0"
                    ' A timeout of 0 means the command never times out. Because the command object
                    ' is reused, this also applies to the main fill below.
                    adapterSQL.SelectCommand.CommandTimeout = 0
                    adapterSQL.Fill(tabelaRep)
                    For Each col As DataColumn In tabelaRep.Columns
                        If col.DataType Is GetType(Date) Then
                            col.DateTimeMode = DataSetDateTime.Utc
                        End If
                    Next
                    adapterSQL.SelectCommand.CommandText = originalCommand
                    adapterSQL.Fill(tabelaRep)
            End Select
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Counts gdtHolidaysTA rows by month (Mesec) and day (Den) only, ignoring the year, and
    ''' recurses one month at a time. For the 20th of month 3 through the 5th of month 5, it counts
    ''' month 3 with Den &gt;= 20, then month 4 from day 1, then month 5 days 1–5. If dateToH's
    ''' month is earlier than dateFromH's, neither case matches and it returns 0.
    ''' </summary>
    Private Function fnGetHolidaysCount(ByVal dateFromH As Date, ByVal dateToH As Date) As Integer
        Dim intCount As Integer
        Select Case dateToH.Year * 12 + dateToH.Month
            Case Is > dateFromH.Year * 12 + dateFromH.Month
                intCount += gdtHolidaysTA.Select("Mesec = " + dateFromH.Month.ToString + " AND Den >= " + dateFromH.Day.ToString).Count()
                dateFromH = dateFromH.AddMonths(1)
                ' AddMonths can clamp the day, for example 31 to 30. Subtracting Day − 1
                ' afterwards always lands on the 1st of the next month.
                dateFromH = dateFromH.AddDays(-(dateFromH.Day - 1))
                intCount += fnGetHolidaysCount(dateFromH, dateToH)
            Case dateFromH.Year * 12 + dateFromH.Month
                intCount += gdtHolidaysTA.Select("Mesec = " + dateFromH.Month.ToString + " AND Den >= " + dateFromH.Day.ToString + " AND Den <= " + dateToH.Day.ToString).Count()
        End Select
        Return intCount
    End Function
    ''' <summary>
    ''' Counts dates from dateFromS through dateToS inclusive whose weekday equals dayOfWeekX. The
    ''' do-loop checks dateFromS once even when it is after dateToS, giving 0 or 1.
    ''' </summary>
    Private Function fnGetWeekdaysCount(ByVal dateFromS As Date, ByVal dateToS As Date, ByVal dayOfWeekX As DayOfWeek) As Integer
        Dim intCount As Integer
        Do
            If dateFromS.DayOfWeek = dayOfWeekX Then
                intCount += 1
            End If
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS
        Return intCount
    End Function
    Private Function fnGetMonFriDaysCount(ByVal dateFromS As Date, ByVal dateToS As Date) As Integer
        Dim intCount As Integer
        Do
            Select Case dateFromS.DayOfWeek
                ' In the DayOfWeek enumeration, Monday through Friday are 1–5, so Sunday (0) and
                ' Saturday (6) fall outside this range. As above, the loop checks the start date
                ' at least once.
                Case DayOfWeek.Monday To DayOfWeek.Friday
                    intCount += 1
            End Select
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS
        Return intCount
    End Function
End Module
