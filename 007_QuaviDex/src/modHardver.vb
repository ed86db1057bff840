Imports System.Threading

''' <summary>
''' Prakjanje na ramkite do kontrolerite preku portalite (TCP ili seriska porta) i komandite za
''' nivno podesuvanje. subSendCommand ja prakja glistMessage i odgovorot go stava vo glistInData.
''' Ramkite za podesuvanje na kontrolerite (vreme, korisnici, vrati, vlezovi, izlezi, GAPB, Ratio)
''' gi gradi hardverskiot del.
''' </summary>
Module modHardver

    ''' <summary>
    ''' Ja prakja glistMessage na portalot i go ceka odgovorot (najmalku intBytesOdgovor bajti,
    ''' najmnogu intResponseTime ms). intBytesOdgovor = 0: samo prakja (ACK), glistInData ne se menuva.
    ''' </summary>
    Friend Sub subSendCommand(ByVal intBytesOdgovor As Integer, ByVal blnController As Boolean, ByVal stPortalX As stPortal, Optional ByVal intResponseTime As Integer = 0)
        Try
            Dim strmX As IO.Stream
            If stPortalX.Network Then
                If IsNothing(stPortalX.TCP_Client) OrElse IsNothing(stPortalX.TCP_Stream) Then Exit Sub
                ' ostatoci od prethodnata komunikacija
                While stPortalX.TCP_Client.Available > 0
                    stPortalX.TCP_Stream.ReadByte()
                End While
                strmX = stPortalX.TCP_Stream
            Else
                If Not frmKomunikacija.comSerial.IsOpen Then Exit Sub
                frmKomunikacija.comSerial.DiscardInBuffer()
                strmX = frmKomunikacija.comSerial.BaseStream
            End If
            strmX.Write(glistMessage.ToArray, 0, glistMessage.Count)
            ' bez odgovor (potvrda na nastan): glistInData ostanuva so primeniot nastan, koj povikuvacot
            ' go cita ponatamu
            If intBytesOdgovor = 0 Then Exit Sub
            glistInData.Clear()

            Dim dateKraj As Date = Now.AddMilliseconds(Math.Max(intResponseTime, 100))
            Dim dateTisina As Date = Date.MaxValue
            Do
                Dim intDostapni As Integer = If(stPortalX.Network, stPortalX.TCP_Client.Available, frmKomunikacija.comSerial.BytesToRead)
                If intDostapni > 0 Then
                    Dim arrX(intDostapni - 1) As Byte
                    Dim intProcitani As Integer = strmX.Read(arrX, 0, intDostapni)
                    For i As Integer = 0 To intProcitani - 1
                        glistInData.Add(arrX(i))
                    Next
                    ' po dobienite bajti se cekaat uste 20 ms za ostatokot od ramkata
                    dateTisina = Now.AddMilliseconds(20)
                Else
                    Thread.Sleep(1)
                End If
            ' edinecen bajt sto ne e "!" (potvrda 255 ili kod na greska) e celiot odgovor
            Loop Until Now > dateKraj OrElse ((glistInData.Count >= intBytesOdgovor OrElse (glistInData.Count = 1 AndAlso glistInData(0) <> 33)) AndAlso Now > dateTisina)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adresata na koja odi baranjeto za portali (UDP "AYT??" na porta 8000): parametarot
    ''' PortalDiscoveryAddress od Sistem, inaku broadcast 255.255.255.255.
    ''' </summary>
    Friend Function fnPortalDiscoveryAddress() As String
        Dim drSistem As DataRow = Nothing
        If Not IsNothing(gdtSistem) Then drSistem = gdtSistem.Select("Parameter = 'PortalDiscoveryAddress'").FirstOrDefault
        If IsNothing(drSistem) OrElse drSistem("Value1").ToString.Trim = "" Then Return "255.255.255.255"
        Return drSistem("Value1").ToString.Trim
    End Function

    ''' <summary>
    ''' glistMessage (adresa, dolzina, 0, komanda, podatoci) dobiva CRC, "!" i LF i se prakja na
    ''' portalot na kontrolerot do tri pati, dodeka kontrolerot ne odgovori so eden bajt 255.
    ''' Vrakja go bajtot od odgovorot (255 potvrdeno), 0 koga nema odgovor ili portal.
    ''' </summary>
    Friend Function fnPratiKomandaDoKontroler(ByRef rowC As DataRow) As Byte
        Dim byteOdgovor As Byte = 0
        Try
            gintPortal = CInt(rowC("Portal"))
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig < 0 Then Return 0
            glistMessage.AddRange(fnCRC_EWS(glistMessage))
            glistMessage.Insert(0, 33)
            glistMessage.Add(10)
            For i As Integer = 0 To 2
                glistInData.Clear()
                subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                If glistInData.Count = 1 Then
                    byteOdgovor = glistInData(0)
                    If byteOdgovor = 255 Then Exit For
                End If
            Next
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
        Return byteOdgovor
    End Function

    ''' <summary>Zapis na bajtite vo memorijata na kontrolerot od adresata intAdresa (komanda 81, citanjeto e 80).</summary>
    Private Function fnZapisiVoMemorija(ByRef rowC As DataRow, ByVal intAdresa As Integer, ByVal arrPodatoci As List(Of Byte)) As Byte
        Dim intKraj As Integer = intAdresa + arrPodatoci.Count - 1
        glistMessage.Clear()
        glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
        glistMessage.AddRange(BitConverter.GetBytes(CUShort(arrPodatoci.Count + 5)))
        glistMessage.Add(81)
        glistMessage.Add(CByte(intAdresa And &HFF))
        glistMessage.Add(CByte((intAdresa >> 8) And &HFF))
        glistMessage.Add(CByte(intKraj And &HFF))
        glistMessage.Add(CByte((intKraj >> 8) And &HFF))
        glistMessage.AddRange(arrPodatoci)
        Return fnPratiKomandaDoKontroler(rowC)
    End Function

    ''' <summary>Rezultatot od komandata do klientite: 254, 100, operator, kontroler, odgovor, kod na komandata.</summary>
    Private Sub subJaviRezultat(ByRef rowC As DataRow, ByVal byteOdgovor As Byte, ByVal byteKod As Byte)
        If glistClients.Count = 0 Then Exit Sub
        glistMessageForClient.Clear()
        glistMessageForClient.Add(&HFE)
        glistMessageForClient.Add(100)
        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC("RedBr"))))
        glistMessageForClient.Add(byteOdgovor)
        glistMessageForClient.Add(byteKod)
        frmKomunikacija.subSendEventToAllClients()
    End Sub

    Friend Sub subSetTimeToAll()
        For Each rowC As DataRow In gdtControlers.Rows
            subSetTime(rowC)
        Next
    End Sub

    ''' <summary>
    ''' Vremeto na serverot vo kontrolerot: komanda &H5A (so koja se cita vremeto) so den, mesec,
    ''' godina - 2000, cas, minuta, sekunda i den vo nedelata, po redot na odgovorot na citanjeto.
    ''' </summary>
    Friend Sub subSetTime(ByRef rowC As DataRow)
        Try
            Dim dateX As Date = Now
            glistMessage.Clear()
            glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
            glistMessage.Add(8)
            glistMessage.Add(0)
            glistMessage.Add(&H5A)
            glistMessage.Add(CByte(dateX.Day))
            glistMessage.Add(CByte(dateX.Month))
            glistMessage.Add(CByte(dateX.Year - 2000))
            glistMessage.Add(CByte(dateX.Hour))
            glistMessage.Add(CByte(dateX.Minute))
            glistMessage.Add(CByte(dateX.Second))
            glistMessage.Add(CByte(dateX.DayOfWeek))
            If fnPratiKomandaDoKontroler(rowC) <> 255 Then
                subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & rowC("Name").ToString & ": no response")
            End If
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Site korisnici vo kontrolerot (fnUpploadUserVoKontroler: so prava se zapisuvaat, bez prava
    ''' se brisat). Polna memorija (248) go zapira vcituvanjeto.
    ''' </summary>
    Friend Sub subReloadUsers(ByVal intController As Integer)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            Dim intVcitani As Integer = 0
            For Each rowUser As DataRow In gdtUsers.Select()
                Dim byteRezultat As Byte = frmKomunikacija.fnUpploadUserVoKontroler(rowUser, rowC, True, 0, 3)
                If byteRezultat = 248 Then Exit For
                If byteRezultat = 255 Then intVcitani += 1
            Next
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & rowC("Name").ToString & ": " & intVcitani.ToString & "/" & gdtUsers.Rows.Count.ToString)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Celosno podesuvanje na kontrolerot: vreme, vrati, vlezovi, izlezi i GAPB. Podesuvanjata
    ''' se zapisuvaat vo memorijata na kontrolerot (komanda 81) od adresata 24, kade sto gi cita
    ''' subReadEWSParameters (komanda 80).
    ''' </summary>
    Friend Sub subSetupEWS2(ByVal intController As Integer)
        Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
        If IsNothing(rowC) Then Exit Sub
        subSetTime(rowC)
        subSetupEWS2Doors(intController)
        subSetupEWS2FI(intController)
        subSetupEWS2FO(intController)
        subSetupEWS_GAPB(intController)
    End Sub

    ''' <summary>Vratite 1 i 2: po 16 bajti od adresata 24 (vrata 1) i 40 (vrata 2).</summary>
    Friend Sub subSetupEWS2Doors(ByVal intController As Integer)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            For Each rowD As DataRow In gdtDoors.Select("Controller = " & intController.ToString)
                Dim intVrata As Integer = CInt(rowD("Door"))
                If intVrata < 1 OrElse intVrata > 2 Then Continue For
                Dim listP As New List(Of Byte)
                listP.Add(CByte(rowD("Type")))
                listP.AddRange(BitConverter.GetBytes(CUShort(rowD("LockTime"))))
                listP.Add(CByte(rowD("FreeOut")))
                listP.Add(CByte(rowD("AjarFO")))
                listP.Add(CByte(rowD("AlarmFO")))
                listP.AddRange(BitConverter.GetBytes(CUShort(rowD("AjarTime"))))
                listP.AddRange(BitConverter.GetBytes(CUShort(rowD("AlarmTime"))))
                listP.Add(CByte(If(CBool(rowD("SensorNC")), 1, 0) + If(CBool(rowD("EnableSensor")), 2, 0) + If(CBool(rowD("Enable")), 4, 0) +
                                If(CBool(rowD("PBNC")), 8, 0) + If(CBool(rowD("PBEnable")), 16, 0) + If(CBool(rowD("ResetAlarmOutByDS")), 32, 0)))
                listP.Add(CByte(rowD("ForcedFO")))
                listP.Add(CByte(rowD("DisableByFI")))
                listP.Add(CByte(rowD("PBFO")))
                listP.Add(CByte(rowD("FATZ")))
                listP.Add(CByte(rowD("EnableTZ")))
                subJaviRezultat(rowC, fnZapisiVoMemorija(rowC, 24 + (intVrata - 1) * 16, listP), 2)
            Next
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>Vlezovite 1 i 2: po 8 bajti od adresata 56.</summary>
    Friend Sub subSetupEWS2FI(ByVal intController As Integer)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            For Each rowFI As DataRow In gdtFI.Select("Controller = " & intController.ToString)
                Dim intFI As Integer = CInt(rowFI("FI"))
                If intFI < 1 OrElse intFI > 2 Then Continue For
                Dim listP As New List(Of Byte)
                listP.Add(CByte(If(CBool(rowFI("NC")), 1, 0) + If(CBool(rowFI("Enable")), 2, 0) + If(CBool(rowFI("Fire")), 4, 0) + If(CBool(rowFI("EnabledByTZYN")), 8, 0)))
                listP.Add(CByte(rowFI("FO")))
                listP.Add(CByte(rowFI("Door")))
                listP.Add(CByte(rowFI("EnabledByTZ")))
                listP.AddRange(BitConverter.GetBytes(CShort(rowFI("Delay"))))
                listP.AddRange({0, 0})
                subJaviRezultat(rowC, fnZapisiVoMemorija(rowC, 56 + (intFI - 1) * 8, listP), 3)
            Next
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>Izlezite 1 i 2: po 8 bajti od adresata 72.</summary>
    Friend Sub subSetupEWS2FO(ByVal intController As Integer)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            For Each rowFO As DataRow In gdtFO.Select("Controller = " & intController.ToString)
                Dim intFO As Integer = CInt(rowFO("FO"))
                If intFO < 1 OrElse intFO > 2 Then Continue For
                Dim listP As New List(Of Byte)
                listP.Add(CByte(rowFO("Vreme")))
                listP.Add(CByte(If(CBool(rowFO("Enable")), 1, 0)))
                listP.Add(CByte(rowFO("FollowDS")))
                listP.Add(CByte(rowFO("FollowDR")))
                listP.Add(CByte(rowFO("FATZ")))
                listP.AddRange({0, 0, 0})
                subJaviRezultat(rowC, fnZapisiVoMemorija(rowC, 72 + (intFO - 1) * 8, listP), 4)
            Next
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>GAPB grupata i globalniot pozar na kontrolerot: 4 bajti od adresata 88.</summary>
    Friend Sub subSetupEWS_GAPB(ByVal intController As Integer)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            Dim listP As New List(Of Byte)
            listP.AddRange(BitConverter.GetBytes(CUShort(Val(rowC("GAPB").ToString))))
            listP.Add(CByte(If(CBool(rowC("GlobalFire")), 1, 0)))
            listP.Add(0)
            subJaviRezultat(rowC, fnZapisiVoMemorija(rowC, 88, listP), 5)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>Odnosot na memorijata (Ratio) na kontrolerot: 1 bajt na adresata 92.</summary>
    Friend Sub subSetupEWSRatio(ByVal intController As Integer, ByVal intRatioVal As Integer, ByVal strRatio As String)
        Try
            Dim rowC As DataRow = gdtControlers.Rows.Find(intController)
            If IsNothing(rowC) Then Exit Sub
            subJaviRezultat(rowC, fnZapisiVoMemorija(rowC, 92, New List(Of Byte) From {CByte(intRatioVal)}), 6)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message & ", " & strRatio)
        End Try
    End Sub

    ''' <summary>
    ''' Ja prakja komandata sto ja podgotvil povikuvacot vo glistMessage (adresa, dolzina, 0,
    ''' komanda, podatoci) i go javuva rezultatot na klientite so kodot strKomanda.
    ''' </summary>
    Friend Sub subConfigureIt(ByVal strKomanda As String, ByRef rowC As DataRow)
        Try
            subJaviRezultat(rowC, fnPratiKomandaDoKontroler(rowC), CByte(strKomanda))
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>Brisenje na ID od kontrolerot (komanda &H47 so ID-to, do komandata za zapis &H46). True koga kontrolerot go potvrdil brisenjeto.</summary>
    Friend Function fnDeleteID_From_Controller(ByVal uintID As UInteger, ByRef rowC As DataRow) As Boolean
        Try
            glistMessage.Clear()
            glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
            glistMessage.Add(5)
            glistMessage.Add(0)
            glistMessage.Add(&H47)
            glistMessage.AddRange(BitConverter.GetBytes(uintID))
            Return fnPratiKomandaDoKontroler(rowC) = 255
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Module
