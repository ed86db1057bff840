' Decodes subcommand packets that the server has placed in the shared buffer arrEventFromServer
' and applies them to this client's in-memory state: Wiegand data rows, the task list, system
' parameters in gdtSistem, and report notices. Each public handler switches on byte 1 of the
' buffer, reads fixed-offset values or length-prefixed UTF-8 strings (mostly from byte 6, some
' from byte 2), writes them into gdtWiegand, gdtTasks or gdtSistem, and commits with
' AcceptChanges. When the tasks form or users form is open, it is refreshed to match.
' fnCheckedLength validates the length-prefixed string fields against the buffer end, and every
' handler logs any exception to the event table instead of passing it on to the caller.
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli
Imports System.IO.Compression
Imports AlveZo.modDatabase
Imports MaterialSkin
Imports System.Data.SqlClient
Imports System.Text
Imports AlveZo.frmAlarm
Imports System.Media
Imports Syncfusion.Windows.Forms.Tools
Imports System.Drawing.Drawing2D
Imports AlveZo.modPotpis
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports System.Math
Imports DirectShowLib.DsDvd
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports System.Drawing.Text
Imports System.Net.Mail
Imports Syncfusion.WinForms.Input.Parts
Imports Syncfusion.WinForms.Controls.Renderers
Imports System.Drawing.Imaging
Imports Syncfusion.WinForms.Input
Imports Syncfusion.WinForms.GridCommon.Controls
Imports System.Net.Sockets
Imports Syncfusion.WinForms.Input.Enums

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns intLength unchanged only when it is non-negative and the bytes from intOffset to
    ''' intOffset + intLength fit inside arrEventFromServer. Otherwise it throws
    ''' ArgumentOutOfRangeException, which the calling handler's Catch logs, abandoning the rest of
    ''' that subcommand. Example: with a 100-byte buffer, offset 10 and length 95, 10 &gt; 100 - 95,
    ''' so it throws. A length of 0 passes, and the caller's Dim x(-1) then makes an empty array.
    ''' </summary>
    Private Function fnCheckedLength(intLength As Integer, intOffset As Integer) As Integer
        ' The comparison is written as offset > Length - length instead of offset + length >
        ' Length, so two large Int32 values read from the buffer cannot overflow the sum.
        If intLength < 0 OrElse intOffset < 0 OrElse intOffset > arrEventFromServer.Length - intLength Then
            Throw New ArgumentOutOfRangeException("intLength")
        End If
        Return intLength
    End Function

    ''' <summary>
    ''' Handles Wiegand subcommands. Only subcommand 2 updates local data; any other value shows a
    ''' server message, and only to the client that sent the command.
    ''' </summary>
    Public Sub subObrabotiWiegand()
        Try
            Dim fWie As frmWiegand = My.Forms.frmWiegand
            Select Case arrEventFromServer(1) '1. podatok je komanda iste so v funkcijata subObrabobotiKomandaOdServer, dodeka so 2. podatok ja definirame potkomandata
                Case 2 'Promeneta data od serverot - server has changed the data
                    ' The serialized row size is a 16-bit little-endian value in bytes 6 and 7,
                    ' and the row bytes start at byte 8. Example: byte 6 = 44 and byte 7 = 1 give
                    ' 44 + 256 = 300 bytes. inDataRowSize is a shared field, overwritten by each
                    ' packet.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrBytesData(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrBytesData, 0, inDataRowSize)

                    Dim drServer As DataRow = fnDeSerializeAndDeCompressDATAROW(arrBytesData, gdtWiegand)

                    If Not IsNothing(drServer) Then
                        ' The local row is located by its primary key RedBr taken from the
                        ' received row. Only the data column is copied over, and a key unknown
                        ' locally is silently ignored.
                        Dim dr As DataRow = gdtWiegand.Rows.Find(CInt(drServer("RedBr")))
                        If Not IsNothing(dr) Then
                            dr("data") = drServer("Data")
                            gdtWiegand.AcceptChanges()
                        End If
                    End If

                Case Else
                    ' The notification appears only on the client that issued the command. The
                    ' resource key is "ServerMessage_220" followed by the subcommand number, so
                    ' subcommand 5 looks up "ServerMessage_2205".
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim msg As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_220" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        msg.Show()
                    End If
            End Select
        Catch ex As Exception
            ' Every handler ends with this same pattern: the method name and exception message are
            ' logged with the Exception icon from ilIkoni, and the exception is not rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps gdtTasks and, when visible, the frmTasks grid in step with server-side task inserts
    ''' (1), edits (2) and deletes (3). Grid rows carry the task's RedBr in their Tag, and that Tag
    ''' is how cases 2 and 3 find them.
    ''' </summary>
    Public Sub subObrabotiTasks()
        Try
            Select Case arrEventFromServer(1) '1. podatok je komanda iste so v funkcijata subObrabobotiKomandaOdServer, dodeka so 2. podatok ja definirame potkomandata
                Case 1 'Insertirana nova rabota
                    ' Same packet layout as the Wiegand update: a 16-bit length in bytes 6 and 7,
                    ' then the serialized row from byte 8.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrBytesData(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrBytesData, 0, inDataRowSize)

                    Dim drTas As DataRow = fnDeSerializeAndDeCompressDATAROW(arrBytesData, gdtTasks)

                    If Not IsNothing(drTas) Then
                        gdtTasks.Rows.Add(drTas)

                        Dim fTasks As frmTasks = My.Forms.frmTasks
                        'Ako mu e submena formata dodadi go novoto red
                        If fTasks.Visible Then
                            ' The grid row has a single cell holding the task name. Its Tag holds
                            ' RedBr so later edits and deletes can match it without a bound data
                            ' source.
                            Dim newRowTas As New DataGridViewRow()
                            newRowTas.CreateCells(fTasks.dgvTasks, drTas("Name").ToString)
                            newRowTas.Tag = CInt(drTas("RedBr"))
                            fTasks.dgvTasks.Rows.Add(newRowTas)
                        End If
                        fTasks = Nothing
                    End If

                Case 2 'Promeneta data
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrBytesData(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrBytesData, 0, inDataRowSize)

                    Dim drServer As DataRow = fnDeSerializeAndDeCompressDATAROW(arrBytesData, gdtTasks)

                    If Not IsNothing(drServer) Then
                        Dim dr As DataRow = gdtTasks.Rows.Find(CInt(drServer("RedBr")))
                        If Not IsNothing(dr) Then
                            ' The local row dr and the received row drServer are both passed to
                            ' fnHasChangesInDATAROW_GetChanges. The grid cell below is then
                            ' refreshed from dr, not from drServer.
                            fnHasChangesInDATAROW_GetChanges(dr, drServer)

                            Dim fTasks As frmTasks = My.Forms.frmTasks
                            'Ako mu e submena formata apdejtiraj ja
                            If fTasks.Visible Then
                                Dim intRowID As Integer = CInt(dr("RedBr"))
                                ' Every grid row whose Tag equals the task key gets the new name.
                                ' The loop does not stop at the first match.
                                For Each row As DataGridViewRow In fTasks.dgvTasks.Rows
                                    If CInt(row.Tag) = intRowID Then
                                        row.Cells(0).Value = dr("Name").ToString
                                    End If
                                Next
                            End If
                            fTasks = Nothing
                        End If
                    End If


                Case 3 ' Brishenje
                    ' For a delete, the packet carries only the task key, as a 4-byte Int32 at
                    ' offset 6, rather than a serialized row.
                    Dim intCurrentRowID As Integer = BitConverter.ToInt32(arrEventFromServer, 6)

                    Dim currRowTas As DataRow = gdtTasks.Rows.Find(intCurrentRowID)
                    If Not currRowTas Is Nothing Then
                        Dim fTasks As frmTasks = My.Forms.frmTasks
                        If fTasks.Visible Then
                            'GridRowIndex
                            Dim intGridRowIndex As Integer = -1
                            For Each row As DataGridViewRow In fTasks.dgvTasks.Rows
                                If CInt(row.Tag) = intCurrentRowID Then
                                    intGridRowIndex = row.Index
                                    Exit For
                                End If
                            Next

                            ' If no grid row has the matching Tag, intGridRowIndex stays -1 and
                            ' the grid is left unchanged, while the table row is still deleted.
                            If intGridRowIndex >= 0 Then
                                fTasks.dgvTasks.Rows.RemoveAt(intGridRowIndex)
                            End If
                        End If
                        fTasks = Nothing

                        ' Delete only marks the row as Deleted. The AcceptChanges after the Select
                        ' removes it from gdtTasks for good.
                        currRowTas.Delete()
                    End If

                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim msg As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_223" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        msg.Show()
                    End If
            End Select
            ' The commit runs after every subcommand, including unknown ones. It turns the Added,
            ' Modified and Deleted states above into committed rows. An exception earlier in the
            ' Try skips it.
            gdtTasks.AcceptChanges()


        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Applies system-parameter changes pushed by the server to gdtSistem and, for some
    ''' subcommands, to global flags and open forms. Cases that use Select(...).First() expect the
    ''' parameter row to exist already. If it is missing, First throws and the rest of that case,
    ''' including AcceptChanges, is skipped. Cases using FirstOrDefault add the row instead.
    ''' </summary>
    Public Sub subObrabotiSistem()
        Try
            Dim drSistem As DataRow
            Dim strParameter As String
            Dim strValue As String

            Select Case arrEventFromServer(1) '1. podatok je komanda istа so v funkcijata subObrabobotiKomandaOdServer, dodeka so 2. podatok ja definirame potkomandata

                ' Mail settings layout: Int32 address length at 6, then the address; Int32
                ' password length, then the password; Int32 server length, then the server; then
                ' an Int32 port and one SSL byte. Each offset is the sum of the preceding lengths.
                Case 25 'Drgite mail setirajnja
                    Dim strMailAddress As String = ""
                    Dim strMailPassword As String = ""
                    Dim strMailSMTP_Server As String = ""
                    Dim intMailSMTP_Port As Integer
                    Dim blnMailSSL As Boolean

                    Dim dataLength As Integer

                    ' fnCheckedLength gets the offset where the string bytes start (10), not where
                    ' the length field is (6), so the check covers the whole copied range.
                    dataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, 6), 10) 'Za strMailAddress
                    Dim arrByteData(dataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 10, arrByteData, 0, dataLength)
                    strMailAddress = Encoding.UTF8.GetString(arrByteData)

                    'Strij strMailAddress vo ova app

                    dataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, 10 + arrByteData.Length), 14 + arrByteData.Length) 'Za strMailPassword
                    Dim arrByteData1(dataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 14 + arrByteData.Length, arrByteData1, 0, dataLength)
                    strMailPassword = Encoding.UTF8.GetString(arrByteData1)

                    'Strij strMailPassword vo ova app

                    dataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, 14 + arrByteData.Length + arrByteData1.Length), 18 + arrByteData.Length + arrByteData1.Length) 'Za strMailSMTP_Server
                    Dim arrByteData2(dataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 18 + arrByteData.Length + arrByteData1.Length, arrByteData2, 0, dataLength)
                    strMailSMTP_Server = Encoding.UTF8.GetString(arrByteData2)

                    'Strij strMailSMTP_Server vo ova app

                    intMailSMTP_Port = BitConverter.ToInt32(arrEventFromServer, 18 + arrByteData.Length + arrByteData1.Length + arrByteData2.Length) 'Za intMailSMTP_Port

                    ' With a 14-byte server name in the example above, the port is read from bytes
                    ' 52-55 and the SSL flag from byte 56, where any nonzero value means True.
                    blnMailSSL = arrEventFromServer(22 + arrByteData.Length + arrByteData1.Length + arrByteData2.Length) <> 0

                    ' All mail parameters are stored as text in Value1, including the port number
                    ' and the SSL flag as "True" or "False".
                    gdtSistem.Select("Parameter = 'mail_Address'").First().Item("Value1") = strMailAddress
                    gdtSistem.Select("Parameter = 'mail_Password'").First().Item("Value1") = strMailPassword
                    gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First().Item("Value1") = strMailSMTP_Server
                    gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First().Item("Value1") = intMailSMTP_Port.ToString

                    If blnMailSSL Then
                        gdtSistem.Select("Parameter = 'mail_SSL'").First().Item("Value1") = "True"
                    Else
                        gdtSistem.Select("Parameter = 'mail_SSL'").First().Item("Value1") = "False"
                    End If

                    gdtSistem.AcceptChanges()

                    ' The change is recorded as a server event, under the name of the operator
                    ' whose command triggered it.
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.ServerMessage_MailSettingsChanged, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                Case 100 'Server javuva rezultat od drgite na test mail

                    ' Byte 6 carries the test-mail result: nonzero selects the success text, zero
                    ' the failure text. Both are shown as information notifications.
                    If arrEventFromServer(6) <> 0 Then
                        Dim newMsgTest As New frmNotification(NotificationType.information, My.Resources.TestMailSentSuccesfully, NotificationDialogType.OK, False, Nothing)
                        newMsgTest.Show()
                    Else
                        Dim newMsgTest As New frmNotification(NotificationType.information, My.Resources.TestMailSentFailed, NotificationDialogType.OK, False, Nothing)
                        newMsgTest.Show()

                    End If

                ' General parameters at fixed offsets: Int32 KeyLenght at 6; flag bytes at 10 and
                ' 11; Int32 PullingCycle at 12; flags at 16 and 17; Int32 company-details length
                ' at 18, with the text from 22. The remaining fields shift by that length n.
                Case 41 'Povik od server za zemanje nova data od parameters tabelata za obrabotka vo ova app
                    Dim intValue As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    gdtSistem.Select("Parameter = 'KeyLenght'").First().Item("Value1") = intValue
                    gdtSistem.Select("Parameter = 'WebAccessForUsers'").First().Item("Value1") = (arrEventFromServer(10) <> 0).ToString
                    gdtSistem.Select("Parameter = 'DefaultNetworkOnly'").First().Item("Value1") = (arrEventFromServer(11) <> 0).ToString

                    intValue = BitConverter.ToInt32(arrEventFromServer, 12)
                    ' A PullingCycle of 0 from the server is stored as 20.
                    If intValue = 0 Then intValue = 20

                    Dim tempDataRow As DataRow = gdtSistem.Select("Parameter = 'PullingCycle'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = intValue.ToString
                    Else
                        ' When the parameter row is missing, a new row is added with 0, the
                        ' parameter name and the value, in the table's column order.
                        gdtSistem.Rows.Add(0, "PullingCycle", intValue.ToString)
                    End If

                    tempDataRow = gdtSistem.Select("Parameter = 'CommAutoStartup'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = (arrEventFromServer(16) <> 0).ToString
                    Else
                        gdtSistem.Rows.Add(0, "CommAutoStartup", (arrEventFromServer(16) <> 0).ToString)
                    End If

                    tempDataRow = gdtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = (arrEventFromServer(17) <> 0).ToString
                    Else
                        gdtSistem.Rows.Add(0, "ShowCDInReports", (arrEventFromServer(17) <> 0).ToString)
                    End If

                    Dim intCompanyDetailsDataLength As Integer = BitConverter.ToInt32(arrEventFromServer, 18)
                    Dim strCompanyDetails As String = ""

                    ' A zero or negative length leaves strCompanyDetails empty, and no bytes are
                    ' copied.
                    If intCompanyDetailsDataLength > 0 Then
                        Dim arrayBytesCompanyDetails(fnCheckedLength(intCompanyDetailsDataLength, 22) - 1) As Byte
                        Array.ConstrainedCopy(arrEventFromServer, 22, arrayBytesCompanyDetails, 0, arrayBytesCompanyDetails.Length)

                        strCompanyDetails = Encoding.UTF8.GetString(arrayBytesCompanyDetails)
                    End If

                    tempDataRow = gdtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = strCompanyDetails
                    Else
                        gdtSistem.Rows.Add(0, "CompanyDetails", strCompanyDetails)
                    End If


                    'Foc Mode
                    tempDataRow = gdtSistem.Select("Parameter = 'FOC_MODE'").FirstOrDefault
                    ' The FOC flag is stored in the global gblnFOC_Mode as well as in the table,
                    ' so other code can read it without a lookup. Example: with n = 0, this byte
                    ' is 22, UsersShadow is 23, CardType is read from bytes 24-27 and
                    ' MifareConversion is byte 28.
                    gblnFOC_Mode = arrEventFromServer(22 + intCompanyDetailsDataLength) <> 0
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = gblnFOC_Mode.ToString
                    Else
                        gdtSistem.Rows.Add(0, "FOC_MODE", gblnFOC_Mode.ToString)
                    End If

                    'UsersShadow
                    tempDataRow = gdtSistem.Select("Parameter = 'Use_UsersShadow'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = (arrEventFromServer(23 + intCompanyDetailsDataLength) <> 0)
                    Else
                        gdtSistem.Rows.Add(0, "Use_UsersShadow", (arrEventFromServer(23 + intCompanyDetailsDataLength) <> 0).ToString)
                    End If

                    Dim intCardTypeValue As Integer = BitConverter.ToInt32(arrEventFromServer, 24 + intCompanyDetailsDataLength)
                    'CardType
                    tempDataRow = gdtSistem.Select("Parameter = 'CardType'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = intCardTypeValue.ToString
                    Else
                        gdtSistem.Rows.Add(0, "CardType", intCardTypeValue.ToString)
                    End If

                    'Convert 4 tie ultraLight cards Vo 7 byte za nova proizvodotko
                    gblnConvertMifare7Bytes = arrEventFromServer(28 + intCompanyDetailsDataLength) <> 0
                    ' The global gblnConvertMifare7Bytes, set just above from byte 28 + n, is
                    ' mirrored into the MifareConversion parameter.
                    tempDataRow = gdtSistem.Select("Parameter = 'MifareConversion'").FirstOrDefault
                    If Not IsNothing(tempDataRow) Then
                        tempDataRow.Item("Value1") = gblnConvertMifare7Bytes.ToString
                    Else
                        gdtSistem.Rows.Add(0, "MifareConversion", gblnConvertMifare7Bytes.ToString)
                    End If

                    gdtSistem.AcceptChanges()

                    subAddEventToTable(Now, My.Resources.Server, My.Resources.ServerMessage_SystemParamChanged, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                Case 85 'Od server vikano za da promeni default ShowReportFire
                    ' Subcommands 85, 120 and 121 read their values from byte 2 instead of byte 6.
                    gdtSistem.Select("Parameter = 'ShowFireReport'").First().Item("Value1") = (arrEventFromServer(2) <> 0)
                    gdtSistem.AcceptChanges()

                Case 120 'Od server vikano za da promeni default EvacuationReportLang
                    ' The language value is a single byte, stored as its decimal text.
                    gdtSistem.Select("Parameter = 'EvacuationReportLang'").First().Item("Value1") = arrEventFromServer(2).ToString
                    gdtSistem.AcceptChanges()


                ' Evacuation-report saving layout: save flag at byte 2, SaveAs byte at 3, Int32
                ' path length at 4, path text from 8, then a mail flag byte and a length-prefixed
                ' mail address.
                Case 121 'od server vikano za da promeni setinzi vo bazata za populate pri odbiranje
                    Dim tempDataRow As DataRow = gdtSistem.Select("Parameter = 'EvacuationRepSave'").FirstOrDefault
                    If IsNothing(tempDataRow) Then
                        gdtSistem.Rows.Add(0, "EvacuationRepSave", (arrEventFromServer(2) <> 0).ToString)
                    Else
                        tempDataRow.Item("Value1") = (arrEventFromServer(2) <> 0).ToString

                    End If

                    tempDataRow = gdtSistem.Select("Parameter = 'EvacuationRepSaveAs'").FirstOrDefault
                    If IsNothing(tempDataRow) Then
                        gdtSistem.Rows.Add(0, "EvacuationRepSaveAs", arrEventFromServer(3).ToString)
                    Else
                        tempDataRow.Item("Value1") = arrEventFromServer(3).ToString
                    End If


                    Dim intDataLength As Integer = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, 4), 8)

                    Dim arrByteData(intDataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrByteData, 0, arrByteData.Length)
                    Dim strPath As String = Encoding.UTF8.GetString(arrByteData)

                    tempDataRow = gdtSistem.Select("Parameter = 'EvacuationRepSaveTo'").FirstOrDefault
                    If IsNothing(tempDataRow) Then
                        gdtSistem.Rows.Add(0, "EvacuationRepSaveTo", strPath)
                    Else
                        tempDataRow.Item("Value1") = strPath
                    End If

                    '---------- E-mail notifikacija
                    Dim intCurrPos As Integer = 8 + intDataLength
                    tempDataRow = gdtSistem.Select("Parameter = 'EvacRepSendMail'").FirstOrDefault
                    If IsNothing(tempDataRow) Then
                        gdtSistem.Rows.Add(0, "EvacRepSendMail", (arrEventFromServer(intCurrPos) <> 0).ToString)
                    Else
                        tempDataRow.Item("Value1") = (arrEventFromServer(intCurrPos) <> 0).ToString
                    End If
                    intCurrPos += 1

                    'mail adresirana
                    Dim intMailAddrLength As Integer = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, intCurrPos), intCurrPos + 4)
                    intCurrPos += 4


                    Dim strMailAddr As String = ""
                    ' An address length of 0 passes fnCheckedLength, and the stored address
                    ' becomes an empty string.
                    If intMailAddrLength > 0 Then
                        Dim arrByteData2(intMailAddrLength - 1) As Byte
                        Array.ConstrainedCopy(arrEventFromServer, intCurrPos, arrByteData2, 0, arrByteData2.Length)
                        strMailAddr = Encoding.UTF8.GetString(arrByteData2)
                    End If
                    tempDataRow = gdtSistem.Select("Parameter = 'EvacRepMailTo'").FirstOrDefault
                    If IsNothing(tempDataRow) Then
                        gdtSistem.Rows.Add(0, "EvacRepMailTo", strMailAddr)
                    Else
                        tempDataRow.Item("Value1") = strMailAddr
                    End If

                    '-------------------
                    gdtSistem.AcceptChanges()

                Case 93 'Od server vikano za da promeni title za det2
                    ' Byte 6 is a language number, so the parameter name becomes, for example,
                    ' "UserDetDesc 2". It holds only digits, so it can be concatenated into the
                    ' Select filter as it is.
                    strParameter = "UserDetDesc " & arrEventFromServer(6).ToString
                    Dim intStrLen = BitConverter.ToInt32(arrEventFromServer, 7)
                    ' A text length below 1 leaves the parameter and any open users form
                    ' unchanged.
                    If intStrLen < 1 Then Exit Sub

                    Dim arrbytesDetailDescription(fnCheckedLength(intStrLen, 11) - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 11, arrbytesDetailDescription, 0, arrbytesDetailDescription.Length)
                    strValue = Encoding.UTF8.GetString(arrbytesDetailDescription)


                    drSistem = gdtSistem.Select("Parameter = '" & strParameter & "'").FirstOrDefault
                    If IsNothing(drSistem) Then
                        gdtSistem.Rows.Add(0, strParameter, strValue)
                    Else
                        drSistem.Item("Value1") = strValue
                    End If

                    ' The labels are updated only when the received language is the one this
                    ' client is using.
                    If arrEventFromServer(6).ToString = gstrLanguageNumber Then
                        ' The stored text is pipe-separated, with one part per user detail label.
                        garrUserDetailDescription = Split(strValue, "|")

                        Dim fUsers As frmUsers = Application.OpenForms().OfType(Of frmUsers).FirstOrDefault
                        If Not fUsers Is Nothing Then
                            Try
                                ' The loop fills lblDetail1 to lblDetail5 from parts 0 to 4. If
                                ' the text has fewer parts, for example "A|B|C", the fourth access
                                ' throws and the empty Catch stops the loop after three labels.
                                For i As Integer = 1 To 5
                                    fUsers.tlpDetails2.Controls("lblDetail" & i.ToString).Text = garrUserDetailDescription(i - 1)
                                Next
                            Catch
                            End Try
                        End If
                    End If

                Case 145 'DesFire encryption popolnuvanje
                    ' The custom DESFire key is a length-prefixed block: Int32 length at 6 and
                    ' bytes from 10, stored as UTF-8 text in DesfireEncryption.
                    Dim intDataLength As Integer = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, 6), 10)
                    Dim arrBytesCustomKey(intDataLength - 1) As Byte

                    Buffer.BlockCopy(arrEventFromServer, 10, arrBytesCustomKey, 0, intDataLength)

                    gdtSistem.Select("Parameter = 'DesfireEncryption'").First().Item("Value1") = Encoding.UTF8.GetString(arrBytesCustomKey)

                    Dim newMsg As New frmNotification(NotificationType.error, My.Resources.EncryptionChanged, NotificationDialogType.OK, True, Nothing)
                    ' The notification is shown with frmMain as its owner.
                    newMsg.Show(frmMain)

                    ' GetCustomEncryption is called only after the new value has been written to
                    ' gdtSistem.
                    GetCustomEncryption()

                ' QR settings layout: Int32 QR size at 6, then three length-prefixed UTF-8 strings
                ' starting at 10: subject, body 1 and body 2.
                Case 146 'Od server details za QR code - QRSize, Mail subject, mail body 1, mail body 2"
                    'QRSize
                    Dim intQR_Size As Integer = BitConverter.ToInt32(arrEventFromServer, 6)

                    Dim intCurrPos As Integer = 10 'Pocetnata pozicija
                    Dim intDataLength As Integer = 0

                    'Mail subject
                    Dim strMailSubject As String = ""
                    intDataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, intCurrPos), intCurrPos + 4)
                    Dim arrByteData(intDataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, intCurrPos + 4, arrByteData, 0, intDataLength)
                    strMailSubject = Encoding.UTF8.GetString(arrByteData)
                    ' intCurrPos moves past the 4-byte length and the text. Example: a 7-byte
                    ' subject occupies bytes 14-20, so the body-1 length is read at 21.
                    intCurrPos += 4 + intDataLength

                    'Mail body 1
                    Dim strMailBody1 As String = ""
                    intDataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, intCurrPos), intCurrPos + 4)
                    Dim arrByteData1(intDataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, intCurrPos + 4, arrByteData1, 0, intDataLength)
                    strMailBody1 = Encoding.UTF8.GetString(arrByteData1)
                    intCurrPos += 4 + intDataLength

                    'Mail body 2
                    Dim strMailBody2 As String = ""
                    intDataLength = fnCheckedLength(BitConverter.ToInt32(arrEventFromServer, intCurrPos), intCurrPos + 4)
                    Dim arrByteData2(intDataLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, intCurrPos + 4, arrByteData2, 0, intDataLength)
                    strMailBody2 = Encoding.UTF8.GetString(arrByteData2)

                    ' All four QR parameter rows must already exist, because First throws when one
                    ' is missing.
                    gdtSistem.Select("Parameter = 'QRSize'").First().Item("Value1") = intQR_Size.ToString
                    gdtSistem.Select("Parameter = 'QRMailSubject'").First().Item("Value1") = strMailSubject
                    gdtSistem.Select("Parameter = 'QRMailBody1'").First().Item("Value1") = strMailBody1
                    gdtSistem.Select("Parameter = 'QRMailBody2'").First().Item("Value1") = strMailBody2

                    gdtSistem.AcceptChanges()

                    subAddEventToTable(Now, My.Resources.Server, My.Resources.ServerMessage_QRCodeSettingsChanged, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)

        End Try
    End Sub
    ''' <summary>
    ''' Report notices: 31 hands the whole buffer to subObrabotiEvacuationReport, and 142 shows that
    ''' the server is busy producing reports. Any other subcommand is ignored without a message.
    ''' </summary>
    Public Sub subObrabotiReports()
        Try
            Select Case arrEventFromServer(1) '1. podatok je komanda iste so v funkcijata subObrabobotiKomandaOdServer, dodeka so 2. podatok ja definirame potkomandata
                Case 31 'Primen Evacuation report od serverot 
                    subObrabotiEvacuationReport(arrEventFromServer)

                Case 142 'Od server javuvaat deka momentalno se pravat izvestai
                    Dim newmsg As New frmNotification(NotificationType.error, My.Resources.ReportBusy, NotificationDialogType.OK, True, Nothing)
                    newmsg.Show()

            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub
End Class
