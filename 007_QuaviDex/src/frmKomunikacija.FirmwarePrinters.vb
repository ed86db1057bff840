Imports System
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary ' за serialization
Imports System.Data.SqlClient ' за SQLserver
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Text,
    System.Net,
    System.Net.Sockets,
    System.Security.Cryptography,
    System.ComponentModel,
    System.Globalization
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs several server-side command handlers. These cover uploading firmware to an admin unit,
    ''' controller or reader; starting a time-attendance calculation; updating printer and
    ''' evacuation-report settings; and dispatching portal commands. Each handler reads its request
    ''' from the shared buffer garrCommandFromClient, where byte 1 selects the subcommand. Replies
    ''' are built in the shared list glistMessageForClient and then sent either to one client or to
    ''' all clients. The firmware path builds frames in glistMessage and reads the device answer
    ''' from glistInData, both of which are cleared around each subSendCommand call. Because every
    ''' handler clears and refills these shared lists before sending, two handlers running at the
    ''' same time would mix their bytes.
    ''' </summary>
    Friend threadTACalculation As Thread
    ''' <summary>
    ''' Paces the firmware-completion poll: each round enables the timer for 1000 ms and waits until
    ''' Enabled turns False again.
    ''' </summary>
    Private WithEvents tmrEWSWaitForResponse As System.Windows.Forms.Timer


    ''' <summary>
    ''' Сервер праќа и пул за новиот софтверски модул еWS .04
    ''' </summary>
    Private Function fnFirmwareUpdate(ByRef ProductType As Byte, ByRef DeviceRedBr As Integer, ByRef arrFirmware() As Byte) As Byte

        ' Result codes: 0 means failure, including an unknown portal or any exception; 255 means
        ' the device returned the 10-byte completion reply. The ByRef arguments are only read.
        fnFirmwareUpdate = 0

        Try
            Dim intIzraz, intIzraz2, intSendPacket As Integer
            Dim arrAddress(2) As Byte
            Dim IsTypeController As Boolean

            ' The image is a 16-byte header followed by 64-byte blocks, and this value is the last
            ' block index. For example, 656 bytes gives (656-16)/64 - 1 = 9, so blocks 0..9 are
            ' sent. "/" yields a Double, which is rounded when stored into the Integer.
            intSendPacket = ((arrFirmware.GetLength(0) - 16) / 64) - 1

            ' Every branch fills the 3-byte device address and gintPortal. Only the controller
            ' branch sets IsTypeController, which later selects the controller-only follow-up.
            Select Case ProductType
                Case 1  'ADMIN

                    ' Admin units use a fixed address, and DeviceRedBr is taken directly as the
                    ' portal number.
                    arrAddress = New Byte() {0, 250, 250}
                    gintPortal = DeviceRedBr

                    IsTypeController = False

                Case 2  'type CONTROLLER

                    ' Rows.Find returns Nothing for an unknown key, so the Item access below
                    ' throws and the Catch returns 0.
                    Dim drw As DataRow = gdtControlers.Rows.Find(DeviceRedBr)
                    ' gintConConfig is set only here, and it is read again only in the
                    ' IsTypeController block after a successful upload.
                    gintConConfig = drw.Item("RedBr")
                    Array.Copy(drw.Item("arrAdresa"), arrAddress, 3)
                    gintPortal = drw.Item("Portal")

                    IsTypeController = True

                Case Else   'type READER

                    Dim drw As DataRow = gdtReaders.Rows.Find(DeviceRedBr)
                    ' A reader's address is computed from its serial number, and its portal is
                    ' borrowed from the controller it belongs to.
                    Array.Copy(fnCalAddress(drw("Serial").ToString), arrAddress, 3)
                    Dim intCont As Integer = drw.Item("Controller")
                    gintPortal = gdtControlers.Rows.Find(intCont).Item("Portal")
                    IsTypeController = False

            End Select


            ' 2
            ' се наоѓа индексот на Портата за дадениот Контролер
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            ' No matching portal means nothing is sent and the result stays 0.
            If gintPortalConfig < 0 Then Exit Function
            glistMessage.Clear()
            ' Header frame: address, 17, 0, 100, then the 16 header bytes of the image. The CRC is
            ' computed over exactly these bytes, so the leading 33 and trailing 10 are added
            ' afterwards and are not covered by it.
            glistMessage.AddRange(arrAddress)
            glistMessage.Add(17)
            glistMessage.Add(0)
            glistMessage.Add(100)
            For intIzraz = 0 To 15 ' 16 bajti zaglawje
                glistMessage.Add(arrFirmware(intIzraz))
            Next
            glistMessage.AddRange(fnCRC_EWS(glistMessage))
            glistMessage.Insert(0, 33)
            glistMessage.Add(10)

            glistInData.Clear()
            ' The header counts as accepted only if the reply is exactly one byte, 255. Otherwise
            ' no data block is sent, but the finish command below still goes out.
            subSendCommand(5, IsTypeController, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

            ' 3
            ' ако има одговор од контрлерот тогаш праќак пакет со податок
            If glistInData.Count = 1 AndAlso glistInData(0) = 255 Then

                ' Data frames use the same layout as the header, with 65 and 101 in place of 17
                ' and 100, and a 64-byte slice of the image.
                For intIzraz = 0 To intSendPacket
                    glistMessage.Clear()
                    glistMessage.AddRange(arrAddress)
                    glistMessage.Add(65)
                    glistMessage.Add(0)
                    glistMessage.Add(101)
                    For intIzraz2 = 1 To 64  'crc - 1 bajt
                        ' Block i covers image bytes 16+64*i through 79+64*i. For example, block 2
                        ' covers bytes 144..207.
                        glistMessage.Add(arrFirmware(15 + intIzraz2 + (intIzraz * 64)))
                    Next
                    glistMessage.AddRange(fnCRC_EWS(glistMessage))
                    glistMessage.Insert(0, 33)
                    glistMessage.Add(10)
                    glistInData.Clear()

                    Thread.Sleep(1)
                    subSendCommand(5, IsTypeController, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                    ' ако нема одговор тогаш го прекинува испраќањето на поделените пакети
                    If glistInData.Count = 0 OrElse glistInData(0) <> 255 Then
                        ' Leaving early keeps intIzraz at or below intSendPacket. A full run
                        ' leaves it at intSendPacket+1, and the completion check below relies on
                        ' that difference.
                        Exit For
                    End If
                Next
            End If

            ' 4
            ' снема повеќе поделби на фајлот за испраќање, тури датотеката
            glistMessage.Clear()
            ' The finish command is a 0 followed by the address, with no CRC, start byte or end
            ' byte.
            glistMessage.Add(0)
            glistMessage.AddRange(arrAddress)
            glistInData.Clear()
            ' Gives the device one second after the last block before the finish command.
            Thread.Sleep(1000)
            subSendCommand(5, IsTypeController, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

            ' 6
            ' ако има одговор од ControllerEWS од само еднаш тогаш
            ' го тури во Run Mode или остани во Update Mode
            If glistInData.Count = 1 AndAlso glistInData(0) = 255 AndAlso intIzraz > intSendPacket Then

                ' This point is reached when the finish command got a single 255 and the data loop
                ' ran past its last block. The reply buffer is cleared so the poll can detect a
                ' fresh 10-byte answer.
                glistInData.Clear()

                ' Polls at most 60 times, about one second apart, for the device's 10-byte answer.
                For intIzraz = 1 To 60 ' maksimum 60sec

                    tmrEWSWaitForResponse.Interval = 1000
                    tmrEWSWaitForResponse.Enabled = True
                    ' Spins until something clears Enabled. Application.DoEvents keeps the message
                    ' loop running so the Windows Forms timer can raise its Tick event on this
                    ' thread.
                    While tmrEWSWaitForResponse.Enabled
                        Thread.Sleep(1)
                        Application.DoEvents()
                    End While
                    subSendCommand(10, IsTypeController, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime) ' 10 bytes

                    ' Only an answer of exactly 10 bytes ends the poll. Any other count keeps
                    ' waiting until the 60 rounds are used up.
                    If glistInData.Count = 10 Then Exit For

                Next
            End If

            ' 10
            If glistInData.Count = 10 Then
                ' Success is judged only by the 10-byte count, whichever path led here.
                fnFirmwareUpdate = 255

                ' или Контролер ON LINE или, ако драјверот е респавнат, настартувај го.
                If IsTypeController Then

                    ' For controllers, the configuration and user list are pushed again using the
                    ' row number saved in the controller branch.
                    subSetupEWS2(gintConConfig)
                    subReloadUsers(gintConConfig)

                End If
            End If

        Catch ex As Exception
            ' Any exception, such as a missing row or an image too short for its block count,
            ' yields 0. Globals set earlier in this call keep their new values.
            fnFirmwareUpdate = 0
        End Try

    End Function

    ''' <summary>
    ''' Request layout: byte 1..4 is an Int32 text length, and the UTF-8 text starting at byte 5
    ''' reads "M/d/yyyy|M/d/yyyy" (start and end date). The calculation starts only if the check
    ''' function reports no TA or scheduled-task thread running; otherwise the client gets a busy
    ''' event.
    ''' </summary>
    Friend Sub subObrabotiTACalculation(ByVal intClient As Integer)

        Try

            ' ако не се работи TA пресметка тогаш започни
            If fnTACalc_And_SchTasks_ThreadsAreOFF() Then

                ' The buffer size comes from the client-supplied length, so a length of 0 gives an
                ' empty string and the date parse fails.
                Dim bytePeriod() As Byte = New Byte(BitConverter.ToInt32(garrCommandFromClient, 1) - 1) {}
                Array.ConstrainedCopy(garrCommandFromClient, 5, bytePeriod, 0, bytePeriod.Length)
                Dim arrDates() As String = Split(Encoding.UTF8.GetString(bytePeriod), "|")
                Dim _DateStart, _DateEnd As Date

                ' The dates are parsed with the invariant culture and an exact pattern, so the
                ' server's regional settings do not matter. A missing second part or a bad format
                ' throws, and the error is only logged.
                _DateStart = DateTime.ParseExact(arrDates(0), "M/d/yyyy", CultureInfo.InvariantCulture)
                _DateEnd = DateTime.ParseExact(arrDates(1), "M/d/yyyy", CultureInfo.InvariantCulture)

                ' започни пресметка
                threadTACalculation = New Thread(Sub() CreateXML_TACalculation(_DateStart, _DateEnd)) With {
                    .IsBackground = True,
                    .Priority = ThreadPriority.Normal
                }
                ' The thread is a background thread, so it does not keep the process alive. The
                ' field is overwritten on each start.
                threadTACalculation.Start()

            Else

                ' Busy reply 11, 80 followed by the four bytes of
                ' gintClientWhoSentCommand_Operator, sent only to the requesting client.
                glistMessageForClient.Clear()
                glistMessageForClient.Add(11)
                glistMessageForClient.Add(80)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                subSendEventToClient(intClient)

            End If

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Subcommand 2 saves printer and evacuation-report settings and broadcasts the changes.
    ''' Subcommand 101 returns this computer's installed printers to the requester.
    ''' </summary>
    Private Sub subObrabotiPrinters(ByVal intClient As Integer)

        Try
            ' Byte 1 chooses the subcommand; unknown values are ignored.
            Select Case garrCommandFromClient(1)

                Case 2  'Printer OnOff
#Region "br.2"

                    ' Layout of subcommand 2: byte 2 is the fire-report flag, byte 3 is print-now,
                    ' byte 4 is the language, bytes 5..8 are the printer-table length, and the
                    ' serialized table starts at byte 9. intPos walks the variable part after it.
                    Dim intPos As Integer = 2
                    Dim arrPrinters() As Byte = New Byte(BitConverter.ToInt32(garrCommandFromClient, 5) - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 9, arrPrinters, 0, arrPrinters.Length)
                    ' If the table cannot be read, the printer merge is skipped but the report
                    ' settings below are still processed.
                    Dim dtPrinters As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrPrinters)

                    ' update на XML-от со принтерите
                    If Not IsNothing(dtPrinters) Then

                        ' изврши update на принтерите
                        For Each dr As DataRow In dtPrinters.Rows

                            Dim boolPrinterFound As Boolean = False

                            For Each drw As DataRow In gdtPrinters.Rows

                                ' ако е најден тогаш сетирај ги податоците бидејќи може да променет некој само некоја вредност
                                If drw("Printer").ToString = dr("Printer").ToString Then
                                    boolPrinterFound = True
                                    ' Any printer sent by the client that already exists is marked
                                    ' as a fire printer, whatever Fire value the client row
                                    ' carries.
                                    drw("Fire") = True
                                    Exit For
                                End If
                            Next

                            ' ако не е најдена ваква комбинација тогаш додади ја во групата
                            If boolPrinterFound = False Then gdtPrinters.Rows.Add(dr.ItemArray)

                            ' Stored changes are written back once for each incoming row.
                            subDatabaseUpdate(gdtPrinters, gaccdaPrinters, gsqldaPrinters)

                        Next

                        ' провери ги сите принтери во табелата дали ги има на тековниот компјутер
                        For boolPrinterIndex As Integer = gdtPrinters.Rows.Count - 1 To 0 Step -1

                            ' Single quotes are doubled so that names containing them stay valid
                            ' in the filter expression. The loop runs backwards so that a Delete
                            ' which removes a row from the collection does not shift indices still
                            ' to be visited.
                            Dim dr As DataRow = dtPrinters.Select("Printer = '" & gdtPrinters.Rows(boolPrinterIndex).Item("Printer").ToString.Replace("'", "''") & "'").FirstOrDefault
                            Dim boolPrinterFound As Boolean

                            ' ако не е најдена, бриши ја и запиши во база
                            If IsNothing(dr) Then

                                boolPrinterFound = False

                                ' Stored printers the client no longer lists are removed.
                                gdtPrinters.Rows(boolPrinterIndex).Delete()

                            Else
                                boolPrinterFound = False

                                ' Printers listed by the client but not installed on this computer
                                ' are removed as well.
                                For intIndex As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
                                    If PrinterSettings.InstalledPrinters.Item(intIndex) = dr.Item("Printer").ToString Then
                                        boolPrinterFound = True
                                        Exit For ' излези од for циклусот
                                    End If
                                Next intIndex

                                ' не е најдено на компјутерот
                                If boolPrinterFound = False Then gdtPrinters.Rows(boolPrinterIndex).Delete()
                            End If

                            ' The database is written only when a row was deleted in this pass.
                            If boolPrinterFound = False Then subDatabaseUpdate(gdtPrinters, gaccdaPrinters, gsqldaPrinters)

                        Next

                        ' Logs system event 13002 with the operator and operator name of the
                        ' client at intClientNowLoop.
                        subWriteSistemEvent(0, 13002, glistClients.Item(intClientNowLoop).Operrator, "", glistClients.Item(intClientNowLoop).OperatorName)

                    End If

                    ' enable/disable fire report
                    Dim boolFireR As Boolean = garrCommandFromClient(2) <> 0
                    Dim drwFireReportEnable As DataRow = gdtSistem.Select("Parameter = 'ShowFireReport'").FirstOrDefault
                    If Not IsNothing(drwFireReportEnable) Then

                        ' Value1 is stored as text, so it is converted before comparing. Clients
                        ' are notified (221, 85) only when the value actually changes.
                        If CBool(drwFireReportEnable("Value1")) <> boolFireR Then
                            drwFireReportEnable("Value1") = boolFireR.ToString
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(221)
                            glistMessageForClient.Add(85)
                            ' CByte(True) is 255, so clients receive 255 or 0.
                            glistMessageForClient.Add(CByte(boolFireR))
                            subSendEventToAllClients()
                        End If

                    End If


                    ' Moves intPos to byte 4, the language byte.
                    intPos += 2

                    ' 120 - lang
                    Dim bLang As Byte = garrCommandFromClient(intPos)
                    Dim drwLang As DataRow = gdtSistem.Select("Parameter = 'EvacuationReportLang'").FirstOrDefault
                    If Not IsNothing(drwLang) Then

                        ' The stored text is read as a number and compared as a byte; a change is
                        ' broadcast as 221, 120.
                        If CByte(CInt(drwLang("Value1"))) <> bLang Then
                            drwLang("Value1") = bLang.ToString
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(221)
                            glistMessageForClient.Add(120)
                            glistMessageForClient.Add(bLang)
                            subSendEventToAllClients()
                        End If

                    End If

                    ' Jumps past the length field and the table to the byte after it. For a
                    ' 100-byte table that is 4+100+5 = 109, the save-report flag.
                    intPos += arrPrinters.Length + 5


                    ' save report bool
                    Dim EvacuationRepSave As Boolean = garrCommandFromClient(intPos) <> 0
                    drwFireReportEnable = gdtSistem.Select("Parameter = 'EvacuationRepSave'").FirstOrDefault
                    If IsNothing(drwFireReportEnable) Then
                        ' New settings rows are added in column order with 0 as the first value,
                        ' then the parameter name and its text value.
                        gdtSistem.Rows.Add(0, "EvacuationRepSave", (garrCommandFromClient(intPos) <> 0).ToString)
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                    Else
                        If CBool(drwFireReportEnable("Value1")) <> EvacuationRepSave Then
                            drwFireReportEnable("Value1") = EvacuationRepSave.ToString
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                        End If
                    End If

                    ' save report as
                    intPos += 1
                    drwFireReportEnable = gdtSistem.Select("Parameter = 'EvacuationRepSaveAs'").FirstOrDefault
                    If IsNothing(drwFireReportEnable) Then
                        gdtSistem.Rows.Add(0, "EvacuationRepSaveAs", garrCommandFromClient(intPos).ToString)
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                    Else
                        If drwFireReportEnable("Value1").ToString <> garrCommandFromClient(intPos).ToString Then
                            drwFireReportEnable("Value1") = garrCommandFromClient(intPos).ToString
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                        End If
                    End If

                    ' save report to
                    intPos += 1
                    ' A 4-byte length comes next, followed by that many UTF-8 path bytes.
                    Dim bytePath() As Byte = New Byte(BitConverter.ToInt32(garrCommandFromClient, intPos) - 1) {}
                    intPos += 4
                    Array.ConstrainedCopy(garrCommandFromClient, intPos, bytePath, 0, bytePath.Length)
                    Dim strPath As String = Encoding.UTF8.GetString(bytePath)
                    drwFireReportEnable = gdtSistem.Select("Parameter = 'EvacuationRepSaveTo'").FirstOrDefault
                    If IsNothing(drwFireReportEnable) Then
                        gdtSistem.Rows.Add(0, "EvacuationRepSaveTo", strPath)
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                    Else
                        If drwFireReportEnable("Value1").ToString <> strPath Then
                            drwFireReportEnable("Value1") = strPath
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                        End If
                    End If

                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(121)
                    ' intPos-6 points back to the save flag. The broadcast therefore carries the
                    ' save flag, the save-as byte, the path length and the path bytes, copied as
                    ' received. For example, with a 100-byte table this copies from byte 109
                    ' through the end of the path.
                    Dim deltaPath As Integer = intPos - 6
                    For J As Integer = deltaPath To (intPos + bytePath.Length) - 1
                        glistMessageForClient.Add(garrCommandFromClient(J))
                    Next J

                    ' After the path comes the send-mail byte.
                    intPos += bytePath.Length

                    ' send mail
                    drwFireReportEnable = gdtSistem.Select("Parameter = 'EvacRepSendMail'").FirstOrDefault
                    If IsNothing(drwFireReportEnable) Then
                        gdtSistem.Rows.Add(0, "EvacRepSendMail", garrCommandFromClient(intPos).ToString)
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                    Else
                        If drwFireReportEnable("Value1").ToString <> garrCommandFromClient(intPos).ToString Then
                            drwFireReportEnable("Value1") = garrCommandFromClient(intPos).ToString
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                        End If
                    End If

                    ' send mail to
                    intPos += 1
                    ' The mail address is length-prefixed like the path. A length of 0 leaves
                    ' strMailTo empty and stores an empty value.
                    Dim intMailLen As Integer = BitConverter.ToInt32(garrCommandFromClient, intPos)
                    intPos += 4
                    Dim strMailTo As String = ""
                    If intMailLen > 0 Then
                        Dim bMailTo() As Byte = New Byte(intMailLen - 1) {}
                        Array.ConstrainedCopy(garrCommandFromClient, intPos, bMailTo, 0, bMailTo.Length)
                        strMailTo = Encoding.UTF8.GetString(bMailTo)
                    End If

                    drwFireReportEnable = gdtSistem.Select("Parameter = 'EvacRepMailTo'").FirstOrDefault
                    If IsNothing(drwFireReportEnable) Then
                        gdtSistem.Rows.Add(0, "EvacRepMailTo", strMailTo)
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                    Else
                        If drwFireReportEnable("Value1").ToString <> strMailTo Then
                            drwFireReportEnable("Value1") = strMailTo
                            subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)
                        End If
                    End If


                    ' intPos-5 points back to the send-mail byte, so the send-mail byte, mail
                    ' length and address are appended to the same 221, 121 message that holds the
                    ' path section.
                    Dim delta As Integer = intPos - 5
                    For J As Integer = delta To (intPos + intMailLen) - 1
                        glistMessageForClient.Add(garrCommandFromClient(J))
                    Next J

                    ' One broadcast carries both the path section and the mail section.
                    subSendEventToAllClients()

                    ' Печатај извештај
                    If garrCommandFromClient(3) <> 0 Then
                        ' A nonzero byte 3 prints the fire report immediately for the first site
                        ' row.
                        subFireReportPrint(gdtSites.Rows(0))
                    End If

#End Region

                Case 101  'Printers list
#Region "br.101"

                    ' Clone copies only the schema, so the reply has the same columns as the
                    ' stored printer table but lists only printers installed here.
                    Dim dtInstalled As DataTable = gdtPrinters.Clone

                    For Each strPrinter As String In PrinterSettings.InstalledPrinters

                        ' The XPS Document Writer is never reported, and any stored entry for it
                        ' is deleted.
                        If strPrinter <> "Microsoft XPS Document Writer" Then

                            Dim boolFire As Boolean = False

                            For Each drw As DataRow In gdtPrinters.Rows
                                If drw("Printer").ToString = strPrinter AndAlso CBool(drw("Fire")) Then
                                    boolFire = True
                                    Exit For
                                End If
                            Next

                            ' The Fire flag is true only when a stored row with the same name has
                            ' Fire set; new printers report false.
                            dtInstalled.Rows.Add(0, strPrinter, boolFire)

                        Else

                            Dim drwXPS As DataRow = gdtPrinters.Select("Printer='Microsoft XPS Document Writer'").FirstOrDefault
                            If Not IsNothing(drwXPS) Then
                                drwXPS.Delete()
                                subDatabaseUpdate(gdtPrinters, gaccdaPrinters, gsqldaPrinters)
                            End If

                        End If

                    Next

                    Dim arrData() As Byte = fnSerializeAndCompressDATATABLE(dtInstalled)
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(222)
                    glistMessageForClient.Add(101)
                    ' Reply to the requester: 222, 101, the Int32 length, then the compressed
                    ' table.
                    glistMessageForClient.AddRange(BitConverter.GetBytes(arrData.Length))
                    glistMessageForClient.AddRange(arrData)
                    subSendEventToClient(intClient)

#End Region

            End Select

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Byte 1 chooses the portal operation. Replies and errors go to the client at
    ''' intClientNowLoop, and unknown subcommands do nothing.
    ''' </summary>
    Sub subObrabotiPortal()

        Try

            Select Case garrCommandFromClient(1)

                Case 1
                    'Portal Add
#Region "br.1"

                    ' fnPortalADD reports success with 1; any other value is sent back to the
                    ' client as an error code in category 1.
                    byteServerresponse = fnPortalADD(garrCommandFromClient)

                    If byteServerresponse <> 1 Then
                        subSendErrorMessageToClient(intClientNowLoop, 1, byteServerresponse)
                    End If

#End Region

                Case 2
                    'Portal CHANGE
#Region "br.2"

                    byteServerresponse = fnPortalCHANGE(garrCommandFromClient)

                    ' For a change, the success code is 2 rather than 1.
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 1, byteServerresponse)
                    End If

#End Region

                Case 3
                    'Portal DELETE
#Region "br.3"

                    ' The portal row number to delete is the Int32 at bytes 2..5.
                    Dim gintPortalRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)

                    subBrisiPortal(gintPortalRedBr, intClientNowLoop)

#End Region

                Case 45

                    'Search Portals
#Region "br.45"

                    subSearchPortals(intClientNowLoop)

#End Region

                Case 46

                    'Read Portal Settings
#Region "br.46"

                    subReadPortalSettings(intClientNowLoop)

#End Region

                Case 47

                    'Send Portal Settings
#Region "br.47"

                    subSendPortalSettings(intClientNowLoop)

#End Region

                Case 59

                    'PORTAL online/offline

#Region "br.59"

                    subPortalsControllersOnlineStatus()

#End Region

                Case 60

                    'Disable/Enable Portal Pulling

#Region "br.60"

                    subStartStopPullingPortal()

#End Region

            End Select

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

End Class
