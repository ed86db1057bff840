Imports System.Text
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Math
Imports System.Threading
Imports System.Windows.Forms
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.SqlClient

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    Friend Sub subObrabotiSistem(ByVal intClient As Integer)
        Try

            ' Byte 0 of the command names the command group and byte 1 the subcommand, so every
            ' case below reads its own fields at fixed offsets starting at index 2.
            Select Case garrCommandFromClient(1)
                Case 25 'mail
                    Dim strMailAddress As String = ""
                    Dim strMailPassword As String = ""
                    Dim strMailSMTP_Server As String = ""

                    ' The mail payload holds three UTF-8 strings, each preceded by a 4-byte Int32
                    ' length, then a 4-byte port and a 1-byte SSL flag. Each string's offset
                    ' depends on the lengths before it: an address of 10 bytes puts the password
                    ' length at 6+10=16 and the password bytes at 20.
                    Dim intDataLength As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' A length of 0 gives an empty array and so an empty string. A negative length
                    ' throws, and the outer Catch answers it.
                    Dim arrData() As Byte = New Byte(intDataLength - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 6, arrData, 0, intDataLength)
                    strMailAddress = Encoding.UTF8.GetString(arrData)

                    Dim intDataLength2 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 6 + intDataLength)
                    arrData = New Byte(intDataLength2 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 10 + intDataLength, arrData, 0, intDataLength2)
                    strMailPassword = Encoding.UTF8.GetString(arrData)

                    Dim intDataLength3 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 10 + intDataLength + intDataLength2)
                    arrData = New Byte(intDataLength3 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 14 + intDataLength + intDataLength2, arrData, 0, intDataLength3)
                    strMailSMTP_Server = Encoding.UTF8.GetString(arrData)

                    ' The port and the SSL flag sit right after the third string: the port at 14
                    ' plus the three lengths, and the flag at 18 plus the three lengths.
                    Dim dwMailSMTP_Port As Integer = BitConverter.ToInt32(garrCommandFromClient, 14 + intDataLength + intDataLength2 + intDataLength3)
                    Dim blnMailSSL As Boolean = garrCommandFromClient(18 + intDataLength + intDataLength2 + intDataLength3) <> 0

                    ' First() throws when the row is missing, so these parameter rows must already
                    ' exist in gdtSistem. Unlike the database-config case, this case never adds a
                    ' row.
                    gdtSistem.Select("Parameter = 'mail_Address'").First()("Value1") = strMailAddress
                    gdtSistem.Select("Parameter = 'mail_Password'").First()("Value1") = strMailPassword
                    gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First()("Value1") = strMailSMTP_Server
                    gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First()("Value1") = dwMailSMTP_Port.ToString
                    ' The flag is stored as the text "True" or "False", in the same form as the
                    ' other boolean settings.
                    If blnMailSSL Then
                        gdtSistem.Select("Parameter = 'mail_SSL'").First()("Value1") = "True"
                    Else
                        gdtSistem.Select("Parameter = 'mail_SSL'").First()("Value1") = "False"
                    End If
                    ' The settings table is saved once, after every row has been set.
                    subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)

                    ' The event takes the mail address as its detail text. The operator number and
                    ' name come from the client at intClientNowLoop.
                    subWriteSistemEvent(0, 11002, glistClients(intClientNowLoop).Operrator, strMailAddress, glistClients(intClientNowLoop).OperatorName)

                    ' The broadcast echoes the settings: header 221, subcommand 25, the sending
                    ' operator's 4-byte id, then the raw payload.
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(25)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' An upper bound of 16 plus the lengths makes 17 plus the lengths bytes. That
                    ' is exactly the payload from index 2 through the SSL flag: three 4-byte
                    ' prefixes, the strings, 4 port bytes and 1 flag byte. With string lengths 10,
                    ' 8 and 14, it copies 49 bytes.
                    Dim arrTemp(16 + intDataLength + intDataLength2 + intDataLength3) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 2, arrTemp, 0, arrTemp.Length)
                    glistMessageForClient.AddRange(arrTemp)
                    subSendEventToAllClients()

                ' This case uses the same layout as case 25, followed by a fourth length-prefixed
                ' string, the recipient, at 19 plus the first three lengths. Nothing is stored;
                ' the settings are used only to send one test message.
                Case 100 'Test mail
                    Dim strMailAddress As String = ""
                    Dim strMailPassword As String = ""
                    Dim strMailSMTP_Server As String = ""

                    Dim intDataLength As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim arrData() As Byte = New Byte(intDataLength - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 6, arrData, 0, intDataLength)
                    strMailAddress = Encoding.UTF8.GetString(arrData)

                    Dim intDataLength2 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 6 + intDataLength)
                    arrData = New Byte(intDataLength2 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 10 + intDataLength, arrData, 0, intDataLength2)
                    strMailPassword = Encoding.UTF8.GetString(arrData)

                    Dim intDataLength3 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 10 + intDataLength + intDataLength2)
                    arrData = New Byte(intDataLength3 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 14 + intDataLength + intDataLength2, arrData, 0, intDataLength3)
                    strMailSMTP_Server = Encoding.UTF8.GetString(arrData)

                    Dim dwMailSMTP_Port As Integer = BitConverter.ToInt32(garrCommandFromClient, 14 + intDataLength + intDataLength2 + intDataLength3)
                    Dim blnMailSSL As Boolean = garrCommandFromClient(18 + intDataLength + intDataLength2 + intDataLength3) <> 0

                    Dim strMailTo As String = ""
                    Dim intDataLength4 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 19 + intDataLength + intDataLength2 + intDataLength3)
                    arrData = New Byte(intDataLength4 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 23 + intDataLength + intDataLength2 + intDataLength3, arrData, 0, intDataLength4)
                    strMailTo = Encoding.UTF8.GetString(arrData)

                    ' Both objects are disposed in the inner Finally, whether or not the send
                    ' succeeds.
                    Dim smtp As New Net.Mail.SmtpClient
                    Dim msg As New Net.Mail.MailMessage
                    smtp.Credentials = New NetworkCredential(strMailAddress, strMailPassword)
                    smtp.Port = dwMailSMTP_Port
                    smtp.Host = strMailSMTP_Server
                    If blnMailSSL Then
                        smtp.EnableSsl = True
                    Else
                        smtp.EnableSsl = False
                    End If
                    ' MailAddress throws on an empty or malformed address before the inner Try is
                    ' reached. The client then gets the outer 221/253 error reply instead of a
                    ' result byte.
                    msg.From = New Net.Mail.MailAddress(strMailAddress)
                    msg.To.Add(New Net.Mail.MailAddress(strMailTo))
                    msg.Subject = "TEST"
                    msg.Body = "TEST"

                    ' This reply goes only to the requesting client: the header, subcommand 100,
                    ' the operator id, and one result byte added below.
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(100)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                    Try
                        smtp.Send(msg)
                        ' 255 means the message was handed to the SMTP server. Any exception
                        ' during the send becomes 0 instead of an error reply.
                        glistMessageForClient.Add(255)
                    Catch ex As Exception
                        glistMessageForClient.Add(0)
                    Finally
                        msg.Dispose()
                        smtp.Dispose()
                    End Try

                    subSendEventToClient(intClient)

                ' Fixed fields sit at offsets 2 to 13, and a length-prefixed company detail string
                ' sits at 14. Every field after that string is read at its base offset plus
                ' dwCompanyDetail.
                Case 41 'Database config
                    ' The key length is stored as an Int32 value, while the settings that follow
                    ' are stored as strings.
                    Dim dwKeyLenght As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    gdtSistem.Select("Parameter = 'KeyLenght'").First()("Value1") = dwKeyLenght
                    ' Comparing the byte with False turns any nonzero byte into True, and the
                    ' result is stored as "True" or "False".
                    gdtSistem.Select("Parameter = 'WebAccessForUsers'").First()("Value1") = (garrCommandFromClient(6) <> False).ToString
                    gdtSistem.Select("Parameter = 'DefaultNetworkOnly'").First()("Value1") = (garrCommandFromClient(7) <> False).ToString
                    Dim dwPullingCycle As Int32 = BitConverter.ToInt32(garrCommandFromClient, 8)
                    ' A cycle of 0 falls back to 20, and both the stored text and the in-memory
                    ' interval use the adjusted value.
                    If dwPullingCycle = 0 Then dwPullingCycle = 20
                    ' From here on, a missing parameter row is created with Rows.Add(0, name,
                    ' value) instead of failing, so these parameters need not exist beforehand.
                    Dim drTempSistemData As DataRow = gdtSistem.Select("Parameter = 'PullingCycle'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = dwPullingCycle.ToString
                    Else
                        gdtSistem.Rows.Add(0, "PullingCycle", dwPullingCycle.ToString)
                    End If
                    ' The new cycle takes effect in memory right away, scaled by
                    ' glngMiliSekundaTick.
                    lngPullingCycle = dwPullingCycle * glngMiliSekundaTick

                    drTempSistemData = gdtSistem.Select("Parameter = 'CommAutoStartup'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = (garrCommandFromClient(12) <> False).ToString
                    Else
                        gdtSistem.Rows.Add(0, "CommAutoStartup", (garrCommandFromClient(12) <> False).ToString)
                    End If

                    ' The string stays empty unless the length at offset 14 is positive, so a zero
                    ' length stores an empty company detail.
                    Dim strCompanyDetail As String = ""
                    drTempSistemData = gdtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = (garrCommandFromClient(13) <> False).ToString
                    Else
                        gdtSistem.Rows.Add(0, "ShowCDInReports", (garrCommandFromClient(13) <> False).ToString)
                    End If

                    ' The string's bytes start at 18, and every later field shifts by its length.
                    ' A 30-byte detail puts FOC_MODE at 48, Use_UsersShadow at 49 and the CardType
                    ' Int32 at 50.
                    Dim dwCompanyDetail As Int32 = BitConverter.ToInt32(garrCommandFromClient, 14)
                    If dwCompanyDetail > 0 Then
                        Dim arrCompanyDetail(dwCompanyDetail - 1) As Byte
                        Array.ConstrainedCopy(garrCommandFromClient, 18, arrCompanyDetail, 0, arrCompanyDetail.Length)
                        strCompanyDetail = Encoding.UTF8.GetString(arrCompanyDetail)
                    End If
                    drTempSistemData = gdtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = strCompanyDetail
                    Else
                        gdtSistem.Rows.Add(0, "CompanyDetails", strCompanyDetail)
                    End If

                    drTempSistemData = gdtSistem.Select("Parameter = 'FOC_MODE'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = (garrCommandFromClient(18 + dwCompanyDetail) <> False).ToString
                    Else
                        gdtSistem.Rows.Add(0, "FOC_MODE", (garrCommandFromClient(18 + dwCompanyDetail) <> False).ToString)
                    End If

                    drTempSistemData = gdtSistem.Select("Parameter = 'Use_UsersShadow'").FirstOrDefault
                    ' The global flag is set before the row is written, so the in-memory setting
                    ' changes even if the save fails later.
                    blnUse_UsersShadow = garrCommandFromClient(19 + dwCompanyDetail) <> False
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = blnUse_UsersShadow.ToString
                    Else
                        gdtSistem.Rows.Add(0, "Use_UsersShadow", blnUse_UsersShadow.ToString)
                    End If
                    ' Turning the option on prepares the shadow data adapter and starts its timer.
                    If blnUse_UsersShadow Then
                        fnSetdaUsersShadow()
                        tmrUsersShadowPool.Enabled = True
                    End If

                    Dim dwCardType As Int32 = BitConverter.ToInt32(garrCommandFromClient, 20 + dwCompanyDetail)
                    drTempSistemData = gdtSistem.Select("Parameter = 'CardType'").FirstOrDefault
                    If Not IsNothing(drTempSistemData) Then
                        drTempSistemData("Value1") = dwCardType.ToString
                    Else
                        gdtSistem.Rows.Add(0, "CardType", dwCardType.ToString)
                    End If

                    ' The byte at 24 plus dwCompanyDetail follows the 4-byte card type and is read
                    ' only when the client reports a version above 4.0.4.1.
                    If glistClients(intClient).ClientVersion > New Version("4.0.4.1") Then
                        Dim blnMifareConversion As Boolean = garrCommandFromClient(24 + dwCompanyDetail) <> False
                        drTempSistemData = gdtSistem.Select("Parameter = 'MifareConversion'").FirstOrDefault
                        If Not IsNothing(drTempSistemData) Then
                            drTempSistemData("Value1") = blnMifareConversion.ToString
                        Else
                            gdtSistem.Rows.Add(0, "MifareConversion", blnMifareConversion.ToString)
                        End If
                    End If

                    ' The byte at 25 plus dwCompanyDetail is read only for clients above 5.6.0.0.
                    ' Its Boolean is stored as is, not converted with ToString.
                    If glistClients(intClient).ClientVersion > New Version("5.6.0.0") Then
                        Dim blnFireRepExpUsers As Boolean = garrCommandFromClient(25 + dwCompanyDetail) <> False
                        drTempSistemData = gdtSistem.Select("Parameter = 'FireRepExpUsers'").FirstOrDefault
                        If Not IsNothing(drTempSistemData) Then
                            drTempSistemData("Value1") = blnFireRepExpUsers
                        Else
                            gdtSistem.Rows.Add(0, "FireRepExpUsers", blnFireRepExpUsers)
                        End If
                    End If

                    subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)

                    ' The event detail is a comma-separated list of nine values: key length, the
                    ' five flags, the pulling cycle, FOC_MODE and the card type. The company
                    ' detail, MifareConversion and FireRepExpUsers are not logged.
                    subWriteSistemEvent(0, 12002, glistClients(intClientNowLoop).Operrator, dwKeyLenght.ToString + ", " + (garrCommandFromClient(6) <> False).ToString + ", " + (garrCommandFromClient(7) <> False).ToString + ", " + dwPullingCycle.ToString + ", " + (garrCommandFromClient(12) <> False).ToString + ", " + (garrCommandFromClient(13) <> False).ToString + ", " + (garrCommandFromClient(18 + dwCompanyDetail) <> False).ToString + ", " + (garrCommandFromClient(19 + dwCompanyDetail) <> False).ToString + ", " + dwCardType.ToString, glistClients(intClientNowLoop).OperatorName)

                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(41)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' This copies 23 plus dwCompanyDetail bytes, from index 2 through index 24
                    ' plus dwCompanyDetail. With a 30-byte company detail, 53 bytes are echoed
                    ' after the header.
                    Dim arrTemp(22 + dwCompanyDetail) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 2, arrTemp, 0, arrTemp.Length)
                    glistMessageForClient.AddRange(arrTemp)
                    subSendEventToAllClients()

                ' Byte 2 picks the description slot, and its number becomes part of the parameter
                ' name: slot 3 is stored under "UserDetDesc 3".
                Case 93 'UserDetailsDescription
                    Dim strSistemParameter As String = "UserDetDesc " + garrCommandFromClient(2).ToString

                    Dim dwFillDescriptionLenght As Int32 = BitConverter.ToInt32(garrCommandFromClient, 3)
                    ' A length below 1 ends the handler with no save and no reply to any client.
                    If dwFillDescriptionLenght < 1 Then
                        Exit Sub
                    Else
                        Dim arrFillDescriptionLenght(dwFillDescriptionLenght - 1) As Byte
                        Array.ConstrainedCopy(garrCommandFromClient, 7, arrFillDescriptionLenght, 0, arrFillDescriptionLenght.Length)
                        Dim strFillDescriptionLenght As String = Encoding.UTF8.GetString(arrFillDescriptionLenght)

                        ' The row is created on first use and updated afterwards.
                        Dim drTempSistemData As DataRow = gdtSistem.Select("Parameter = '" + strSistemParameter + "'").FirstOrDefault
                        If IsNothing(drTempSistemData) Then
                            gdtSistem.Rows.Add(0, strSistemParameter, strFillDescriptionLenght)
                        Else
                            drTempSistemData("Value1") = strFillDescriptionLenght
                        End If
                        subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)

                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(221)
                        glistMessageForClient.Add(93)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' The broadcast repeats the slot byte, the 4-byte length and the text
                        ' bytes, so a client can update that one slot.
                        glistMessageForClient.Add(garrCommandFromClient(2))
                        glistMessageForClient.AddRange(BitConverter.GetBytes(dwFillDescriptionLenght))
                        glistMessageForClient.AddRange(arrFillDescriptionLenght)

                        subSendEventToAllClients()
                    End If

                Case 145 'DesfireEncryption
                    ' The payload is one length-prefixed UTF-8 string. Buffer.BlockCopy moves the
                    ' bytes just as ConstrainedCopy does elsewhere, and a zero length stores an
                    ' empty string.
                    Dim dwDesfireEncryptionLenght As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim arrDesfireEncryption(dwDesfireEncryptionLenght - 1) As Byte
                    Buffer.BlockCopy(garrCommandFromClient, 6, arrDesfireEncryption, 0, dwDesfireEncryptionLenght)

                    ' First() requires the DesfireEncryption row to exist already; otherwise the
                    ' outer Catch replies 221/253.
                    gdtSistem.Select("Parameter = 'DesfireEncryption'").First()("Value1") = Encoding.UTF8.GetString(arrDesfireEncryption)
                    subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)

                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(145)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' The reply rebuilds the payload from the length and the bytes, giving the
                    ' same bytes as index 2 onward of the request.
                    glistMessageForClient.AddRange(BitConverter.GetBytes(dwDesfireEncryptionLenght))
                    glistMessageForClient.AddRange(arrDesfireEncryption)

                    subSendEventToAllClients()

                Case 146 'QR settings
                    ' The QR payload is a 4-byte size at offset 2, then three length-prefixed
                    ' strings: subject, body part 1 and body part 2. Each string's offset shifts
                    ' by the lengths before it.
                    Dim dwQRCodeSize As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)

                    Dim strQRMailSubject As String = ""
                    Dim intDataLength As Int32 = BitConverter.ToInt32(garrCommandFromClient, 6)
                    Dim arrData() As Byte = New Byte(intDataLength - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 10, arrData, 0, intDataLength)
                    strQRMailSubject = Encoding.UTF8.GetString(arrData)

                    Dim strQRMailBody1 As String = ""
                    Dim intDataLength2 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 10 + intDataLength)
                    arrData = New Byte(intDataLength2 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 14 + intDataLength, arrData, 0, intDataLength2)
                    strQRMailBody1 = Encoding.UTF8.GetString(arrData)

                    Dim strQRMailBody2 As String = ""
                    Dim intDataLength3 As Int32 = BitConverter.ToInt32(garrCommandFromClient, 14 + intDataLength + intDataLength2)
                    arrData = New Byte(intDataLength3 - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 18 + intDataLength + intDataLength2, arrData, 0, intDataLength3)
                    strQRMailBody2 = Encoding.UTF8.GetString(arrData)

                    ' All four rows must already exist; First() throws otherwise, and the outer
                    ' Catch replies 221/253 before anything is saved.
                    gdtSistem.Select("Parameter = 'QRSize'").First()("Value1") = dwQRCodeSize.ToString
                    gdtSistem.Select("Parameter = 'QRMailSubject'").First()("Value1") = strQRMailSubject
                    gdtSistem.Select("Parameter = 'QRMailBody1'").First()("Value1") = strQRMailBody1
                    gdtSistem.Select("Parameter = 'QRMailBody2'").First()("Value1") = strQRMailBody2
                    subDatabaseUpdate(gdtSistem, gaccdaSistem, gsqldaSistem)

                    ' The event is logged with code 11002, the same code case 25 uses, and an
                    ' empty detail.
                    subWriteSistemEvent(0, 11002, glistClients(intClientNowLoop).Operrator, "", glistClients(intClientNowLoop).OperatorName)

                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(221)
                    glistMessageForClient.Add(146)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' An upper bound of 15 plus the lengths makes 16 plus the lengths bytes: the
                    ' 4-byte size, three 4-byte prefixes and the strings. Strings of 12, 40 and 20
                    ' bytes give 88 bytes.
                    Dim arrTemp(15 + intDataLength + intDataLength2 + intDataLength3) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 2, arrTemp, 0, arrTemp.Length)
                    glistMessageForClient.AddRange(arrTemp)
                    subSendEventToAllClients()

            End Select

        Catch ex As Exception
            ' Every failure in this handler, including a read past the end of the buffer, gets the
            ' same 221/253 reply, sent only to the requesting client.
            subSendErrorMessageToClient(intClient, 221, 253)
        End Try
    End Sub

    ''' <summary>
    ''' Subcommand 31 is answered inline, and every other subcommand is handed to
    ''' fnStartLargeDataThread. Failures reply to the sender with header 150.
    ''' </summary>
    Friend Sub subObrabotiReports(ByVal intClient As Integer)
        Try

            Select Case garrCommandFromClient(1)

                ' Returns the RedBr and LastArea of users. When FireRepExpUsers is True, only
                ' users whose Stop is after the start of yesterday are included.
                Case 31 ' Users(not in area)
                    Dim dvUsers As DataView

                    Dim drFireRepExpUsers As DataRow = gdtSistem.Select("Parameter = 'FireRepExpUsers'").FirstOrDefault
                    If Not IsNothing(drFireRepExpUsers) AndAlso CBool(drFireRepExpUsers("Value1")) = True Then
                        ' The date is formatted as M/d/yyyy with InvariantCulture inside #
                        ' delimiters, the literal form a DataView row filter reads whatever the
                        ' machine's locale. The time part is dropped, so the cutoff is midnight at
                        ' the start of yesterday.
                        dvUsers = New DataView(gdtUsers, String.Format("Stop > #{0}#", Now.AddDays(-1).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)), "", DataViewRowState.CurrentRows)
                    Else
                        dvUsers = New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)
                    End If

                    Dim dtUsers As New DataTable

                    ' This length-prefixed block at offset 2 is not interpreted; it is copied back
                    ' unchanged at the start of the reply.
                    Dim intDataLength As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim arrData(intDataLength - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 6, arrData, 0, arrData.Length)

                    ' ToTable with distinct False keeps one row per user, limited to the two named
                    ' columns.
                    dtUsers = dvUsers.ToTable("Users", False, New String() {"RedBr", "LastArea"})

                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(150)
                    glistMessageForClient.Add(31)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(intDataLength))
                    glistMessageForClient.AddRange(arrData)

                    ' The reply ends with the serialized, compressed table behind its 4-byte
                    ' length.
                    Dim arrTemp() As Byte = fnSerializeAndCompressDATATABLE(dtUsers)

                    glistMessageForClient.AddRange(BitConverter.GetBytes(arrTemp.Length))
                    glistMessageForClient.AddRange(arrTemp)

                    subSendEventToClient(intClient)

                Case Else
                    ' The worker gets the raw command buffer. A False result means it did not
                    ' start, and the client receives 150/142.
                    If Not fnStartLargeDataThread(intClient, garrCommandFromClient) Then 'pocni thread za prakanje
                        subSendErrorMessageToClient(intClient, 150, 142)
                    End If

            End Select

        Catch ex As Exception
            subSendErrorMessageToClient(intClient, 150, 253)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one client a 6-byte reply: the command group byte, the error code and the 4-byte id
    ''' from gintClientWhoSentCommand_Operator. It clears glistMessageForClient first, so any
    ''' message being built is discarded.
    ''' </summary>
    Friend Sub subSendErrorMessageToClient(ByVal intClient As Integer, ByVal CommandForItemX As Byte, ByVal ServerResponseError As Byte)
        ' On Error Resume Next lets each step continue after a failure, so sending an error reply
        ' never raises a new exception into the caller.
        On Error Resume Next

        glistMessageForClient.Clear()
        glistMessageForClient.Add(CommandForItemX)
        glistMessageForClient.Add(ServerResponseError)
        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
        subSendEventToClient(intClient)
    End Sub

End Class
