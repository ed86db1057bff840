' Part of the SQL Server stand-in: one client connection speaking TDS 7.4 (pre-login without
' encryption, login, SQL batches, RPC sp_executesql with parameters, attention). The statements go
' to SqlBaza; the answers go back as TDS tokens (TdsOdgovor).
Imports System.Net.Sockets

Friend Class TdsSession

    Private Const PKT_BATCH As Byte = &H1
    Private Const PKT_RPC As Byte = &H3
    Private Const PKT_ATTENTION As Byte = &H6
    Private Const PKT_TRANSACTION As Byte = &HE
    Private Const PKT_LOGIN7 As Byte = &H10
    Private Const PKT_PRELOGIN As Byte = &H12

    Private ReadOnly mtcpClient As TcpClient
    Private mstmStream As NetworkStream
    Private mintPacketSize As Integer = 4096
    Private ReadOnly mbazBaza As New SqlBaza()

    Friend Sub New(tcpClient As TcpClient)
        mtcpClient = tcpClient
    End Sub

    Friend Sub subRun()
        Try
            mtcpClient.NoDelay = True
            mstmStream = mtcpClient.GetStream()
            Do
                Dim bytTip As Byte
                Dim arrPoraka As Byte() = fnReadMessage(bytTip)
                If arrPoraka Is Nothing Then Exit Do
                Select Case bytTip
                    Case PKT_PRELOGIN
                        subPreLogin()
                    Case PKT_LOGIN7
                        If Not fnLogin(arrPoraka) Then Exit Do
                    Case PKT_BATCH
                        subBatch(arrPoraka)
                    Case PKT_RPC
                        subRpc(arrPoraka)
                    Case PKT_ATTENTION
                        Dim odg As New TdsOdgovor()
                        ' The attention is only acknowledged here, because each request runs to
                        ' its end before the next packet is read, so nothing is cancelled, unlike
                        ' SQL Server, which stops the running batch.
                        odg.subDone(TdsOdgovor.DONE_ATTN, 0, 0, TdsOdgovor.TOKEN_DONE)
                        subSend(odg)
                    Case PKT_TRANSACTION
                        subTransaction(arrPoraka)
                    Case Else
                        Dim odg As New TdsOdgovor()
                        ' Request types such as bulk load get this error in the stub, where SQL
                        ' Server would serve them.
                        odg.subError(50000, "Request type " & bytTip.ToString() & " is not served by the SQL Server stand-in.")
                        odg.subDone(TdsOdgovor.DONE_ERROR, 0, 0, TdsOdgovor.TOKEN_DONE)
                        subSend(odg)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            subLog("session ended: " & ex.ToString())
        Finally
            mbazBaza.subClose()
            mtcpClient.Close()
        End Try
    End Sub

    ''' <summary>Reads packets up to the end-of-message one; Nothing when the client has gone.</summary>
    Private Function fnReadMessage(ByRef bytTip As Byte) As Byte()
        Dim msPoraka As New MemoryStream()
        Do
            Dim arrHeader As Byte() = fnReadExact(8)
            If arrHeader Is Nothing Then Return Nothing
            bytTip = arrHeader(0)
            Dim intDolzina As Integer = (CInt(arrHeader(2)) << 8) Or arrHeader(3)
            Dim arrData As Byte() = fnReadExact(intDolzina - 8)
            If arrData Is Nothing Then Return Nothing
            msPoraka.Write(arrData, 0, arrData.Length)
            If (arrHeader(1) And 1) <> 0 Then Exit Do
        Loop
        Return msPoraka.ToArray()
    End Function

    Private Function fnReadExact(intBroj As Integer) As Byte()
        Dim arr(intBroj - 1) As Byte
        Dim intProcitano As Integer = 0
        Do While intProcitano < intBroj
            Dim n As Integer = mstmStream.Read(arr, intProcitano, intBroj - intProcitano)
            If n <= 0 Then Return Nothing
            intProcitano += n
        Loop
        Return arr
    End Function

    ''' <summary>Sends the answer as tabular-result packets of the agreed packet size.</summary>
    Private Sub subSend(odg As TdsOdgovor)
        Dim arrData As Byte() = odg.ToArray()
        Dim intMax As Integer = mintPacketSize - 8
        Dim intPoz As Integer = 0
        Dim bytPaket As Byte = 1
        Do
            Dim intDel As Integer = Math.Min(intMax, arrData.Length - intPoz)
            Dim blnPosleden As Boolean = intPoz + intDel >= arrData.Length
            Dim arrPaket(intDel + 7) As Byte
            arrPaket(0) = 4
            arrPaket(1) = CByte(If(blnPosleden, 1, 0))
            arrPaket(2) = CByte((intDel + 8) >> 8)
            arrPaket(3) = CByte((intDel + 8) And 255)
            arrPaket(6) = bytPaket
            Buffer.BlockCopy(arrData, intPoz, arrPaket, 8, intDel)
            mstmStream.Write(arrPaket, 0, arrPaket.Length)
            intPoz += intDel
            bytPaket = CByte((bytPaket + 1) And 255)
            If blnPosleden Then Exit Do
        Loop
        mstmStream.Flush()
    End Sub

    ''' <summary>Pre-login answer: version, encryption not supported, no instance, no MARS.</summary>
    Private Sub subPreLogin()
        ' The stub always answers that encryption is not supported, so a client that requires
        ' encryption cannot connect, unlike SQL Server, which can agree on TLS during pre-login.
        Dim arrOpcii As Byte()() = {New Byte() {16, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim arrTokeni As Byte() = {0, 1, 2, 3, 4}
        Dim ms As New MemoryStream()
        Dim intPoz As Integer = arrOpcii.Length * 5 + 1
        For i As Integer = 0 To arrOpcii.Length - 1
            ms.WriteByte(arrTokeni(i))
            ms.WriteByte(CByte(intPoz >> 8)) : ms.WriteByte(CByte(intPoz And 255))
            ms.WriteByte(0) : ms.WriteByte(CByte(arrOpcii(i).Length))
            intPoz += arrOpcii(i).Length
        Next
        ms.WriteByte(&HFF)
        For Each arr As Byte() In arrOpcii
            ms.Write(arr, 0, arr.Length)
        Next
        Dim odg As New TdsOdgovor()
        odg.subRaw(ms.ToArray())
        subSend(odg)
    End Sub

    Private Shared Function fnLoginString(arr As Byte(), intOffset As Integer) As String
        Dim ib As Integer = BitConverter.ToUInt16(arr, intOffset)
        Dim cch As Integer = BitConverter.ToUInt16(arr, intOffset + 2)
        If cch = 0 OrElse ib + cch * 2 > arr.Length Then Return ""
        Return Encoding.Unicode.GetString(arr, ib, cch * 2)
    End Function

    Private Function fnLogin(arrLogin As Byte()) As Boolean
        Dim intPaket As Integer = BitConverter.ToInt32(arrLogin, 8)
        If intPaket >= 512 AndAlso intPaket <= 32767 Then mintPacketSize = intPaket
        ' The user name is only logged and the password is never read, so every login is accepted
        ' here, unlike SQL Server, which authenticates it.
        Dim strKorisnik As String = fnLoginString(arrLogin, 40)
        Dim strBaza As String = fnLoginString(arrLogin, 68)
        If strBaza = "" Then strBaza = "master"
        Dim odg As New TdsOdgovor()
        Dim strGreska As String = mbazBaza.fnUse(strBaza)
        If strGreska IsNot Nothing Then
            odg.subError(4060, "Cannot open database """ & strBaza & """ requested by the login. The login failed. " & strGreska, 11)
            odg.subDone(TdsOdgovor.DONE_ERROR, 0, 0, TdsOdgovor.TOKEN_DONE)
            subSend(odg)
            Return False
        End If
        subLog("login " & strKorisnik & " to " & strBaza)
        odg.subEnvChange(1, strBaza, "master")
        odg.subEnvCollation()
        odg.subEnvChange(2, "us_english", "")
        odg.subLoginAck()
        odg.subEnvChange(4, mintPacketSize.ToString(), "4096")
        odg.subDone(0, 0, 0, TdsOdgovor.TOKEN_DONE)
        subSend(odg)
        Return True
    End Function

    ''' <summary>Skips ALL_HEADERS at the start of a batch, RPC or transaction request.</summary>
    Private Shared Function fnPoslePocetok(arr As Byte()) As Integer
        If arr.Length < 4 Then Return 0
        Dim intVkupno As Integer = BitConverter.ToInt32(arr, 0)
        If intVkupno >= 4 AndAlso intVkupno <= arr.Length Then Return intVkupno
        Return 0
    End Function

    Private Sub subBatch(arr As Byte())
        Dim intPoz As Integer = fnPoslePocetok(arr)
        Dim strSql As String = Encoding.Unicode.GetString(arr, intPoz, arr.Length - intPoz)
        Dim odg As New TdsOdgovor()
        mbazBaza.subIzvrsi(strSql, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), odg, False)
        subSend(odg)
    End Sub

    Private Sub subRpc(arr As Byte())
        Dim odg As New TdsOdgovor()
        Try
            Dim rdr As New TdsCitac(arr, fnPoslePocetok(arr))
            Dim intDolzinaIme As Integer = rdr.fnUShort()
            Dim strProc As String
            If intDolzinaIme = &HFFFF Then
                Dim intProcId As Integer = rdr.fnUShort()
                strProc = If(intProcId = 10, "sp_executesql", "proc " & intProcId.ToString())
            Else
                strProc = rdr.fnUnicode(intDolzinaIme)
            End If
            rdr.fnUShort() ' option flags
            Dim lstVrednosti As New List(Of Object)
            Dim dicParametri As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Do While rdr.Pozicija < arr.Length
                Dim bytIme As Integer = rdr.fnByte()
                If bytIme = &H80 OrElse bytIme = &HFF Then Exit Do ' next RPC in the same request
                Dim strIme As String = rdr.fnUnicode(bytIme)
                rdr.fnByte() ' status flags
                Dim objVrednost As Object = rdr.fnTypedValue()
                lstVrednosti.Add(objVrednost)
                If strIme <> "" Then dicParametri(strIme.TrimStart("@"c)) = objVrednost
            Loop
            If String.Equals(strProc, "sp_executesql", StringComparison.OrdinalIgnoreCase) AndAlso lstVrednosti.Count > 0 Then
                Dim strSql As String = Convert.ToString(lstVrednosti(0))
                dicParametri.Remove("stmt")
                dicParametri.Remove("params")
                mbazBaza.subIzvrsi(strSql, dicParametri, odg, True)
            ElseIf String.Equals(strProc, "sp_reset_connection", StringComparison.OrdinalIgnoreCase) Then
            Else
                ' Only sp_executesql runs statements, and sp_reset_connection does nothing instead
                ' of resetting session state as SQL Server does; every other procedure, system
                ' ones included, gets error 2812.
                odg.subError(2812, "Could not find stored procedure '" & strProc & "'.")
            End If
        Catch ex As Exception
            odg.subError(50000, ex.Message)
        End Try
        odg.subReturnStatus(0)
        odg.subDone(0, 0, 0, TdsOdgovor.TOKEN_DONEPROC)
        subSend(odg)
    End Sub

    ''' <summary>Transaction manager requests: begin, commit and rollback on the SQLite file.</summary>
    Private Sub subTransaction(arr As Byte())
        Dim intPoz As Integer = fnPoslePocetok(arr)
        Dim intBaranje As Integer = BitConverter.ToUInt16(arr, intPoz)
        Dim odg As New TdsOdgovor()
        Select Case intBaranje
            Case 5 ' begin
                mbazBaza.subIzvrsi("BEGIN TRANSACTION", New Dictionary(Of String, Object), New TdsOdgovor(), False)
                odg.subEnvTransaction(8, True)
            Case 7 ' commit
                mbazBaza.subIzvrsi("COMMIT", New Dictionary(Of String, Object), New TdsOdgovor(), False)
                odg.subEnvTransaction(9, False)
            Case 8 ' rollback
                mbazBaza.subIzvrsi("ROLLBACK", New Dictionary(Of String, Object), New TdsOdgovor(), False)
                odg.subEnvTransaction(10, False)
        End Select
        odg.subDone(0, 0, 0, TdsOdgovor.TOKEN_DONE)
        subSend(odg)
    End Sub

End Class
