' Part of the SQL Server stand-in: the TDS tokens the answers are made of (TdsOdgovor) and the
' reading of typed parameter values out of an RPC request (TdsCitac).

''' <summary>The column types the stand-in sends, as SQL Server would for those columns.</summary>
Friend Enum SqlTip
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    Float
    Real
    NVarChar
    DateTime
    VarBinary
End Enum

Friend Class SqlKolona
    Friend Ime As String
    Friend Tip As SqlTip
    ''' <summary>nvarchar length in characters; -1 is nvarchar(max).</summary>
    Friend Dolzina As Integer = -1
End Class

Friend Class TdsOdgovor

    Friend Const TOKEN_DONE As Byte = &HFD
    Friend Const TOKEN_DONEPROC As Byte = &HFE
    Friend Const TOKEN_DONEINPROC As Byte = &HFF
    Friend Const DONE_MORE As Integer = &H1
    Friend Const DONE_ERROR As Integer = &H2
    Friend Const DONE_COUNT As Integer = &H10
    Friend Const DONE_ATTN As Integer = &H20

    Private Shared ReadOnly marrCollation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly mdatPocetok As New Date(1900, 1, 1)
    Private ReadOnly ms As New MemoryStream()
    Friend ImaGreska As Boolean

    Friend Function ToArray() As Byte()
        Return ms.ToArray()
    End Function

    Friend Sub subRaw(arr As Byte())
        ms.Write(arr, 0, arr.Length)
    End Sub

    Private Sub subByte(b As Integer)
        ms.WriteByte(CByte(b And 255))
    End Sub

    Private Sub subUShort(v As Integer)
        subByte(v) : subByte(v >> 8)
    End Sub

    Private Sub subBytes(arr As Byte())
        ms.Write(arr, 0, arr.Length)
    End Sub

    Private Sub subBVarChar(s As String)
        s = If(s, "")
        If s.Length > 255 Then s = s.Substring(0, 255)
        subByte(s.Length)
        subBytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Friend Sub subDone(intStatus As Integer, intCmd As Integer, lngBroj As Long, bytToken As Byte)
        subByte(bytToken)
        subUShort(intStatus)
        subUShort(intCmd)
        subBytes(BitConverter.GetBytes(lngBroj))
    End Sub

    Friend Sub subError(intBroj As Integer, strPoraka As String, Optional intKlasa As Integer = 16)
        ImaGreska = True
        Dim msT As New MemoryStream()
        ' The server name in each error is this fixed text, whereas SQL Server sends its own
        ' instance name; the state and line number written below are likewise always 1.
        Dim strServer As String = "SqlServerStandIn"
        Dim arrPoraka As Byte() = Encoding.Unicode.GetBytes(If(strPoraka, ""))
        msT.Write(BitConverter.GetBytes(intBroj), 0, 4)
        msT.WriteByte(1) ' state
        msT.WriteByte(CByte(intKlasa))
        msT.Write(BitConverter.GetBytes(CUShort(arrPoraka.Length \ 2)), 0, 2)
        msT.Write(arrPoraka, 0, arrPoraka.Length)
        msT.WriteByte(CByte(strServer.Length))
        Dim arrServer As Byte() = Encoding.Unicode.GetBytes(strServer)
        msT.Write(arrServer, 0, arrServer.Length)
        msT.WriteByte(0) ' procedure
        msT.Write(BitConverter.GetBytes(1), 0, 4) ' line
        subByte(&HAA)
        subUShort(CInt(msT.Length))
        subBytes(msT.ToArray())
    End Sub

    Friend Sub subEnvChange(intTip As Integer, strNovo As String, strStaro As String)
        Dim arrNovo As Byte() = Encoding.Unicode.GetBytes(strNovo)
        Dim arrStaro As Byte() = Encoding.Unicode.GetBytes(strStaro)
        subByte(&HE3)
        subUShort(3 + arrNovo.Length + arrStaro.Length)
        subByte(intTip)
        subByte(strNovo.Length) : subBytes(arrNovo)
        subByte(strStaro.Length) : subBytes(arrStaro)
    End Sub

    Friend Sub subEnvCollation()
        subByte(&HE3)
        subUShort(8)
        subByte(7)
        subByte(5) : subBytes(marrCollation)
        subByte(0)
    End Sub

    ''' <summary>Begin (8), commit (9) or rollback (10) of a transaction, with its descriptor.</summary>
    Friend Sub subEnvTransaction(intTip As Integer, blnPocetok As Boolean)
        ' Every transaction gets the same descriptor 1 here, whereas SQL Server hands out a
        ' descriptor of its own for each transaction it begins.
        Dim arrOpis As Byte() = BitConverter.GetBytes(1L)
        subByte(&HE3)
        subUShort(11)
        subByte(intTip)
        If blnPocetok Then
            subByte(8) : subBytes(arrOpis) : subByte(0)
        Else
            subByte(0) : subByte(8) : subBytes(arrOpis)
        End If
    End Sub

    Friend Sub subLoginAck()
        Dim strProgram As String = "Microsoft SQL Server"
        subByte(&HAD)
        subUShort(1 + 4 + 1 + strProgram.Length * 2 + 4)
        subByte(1)
        ' The protocol and server versions sent on login are fixed bytes here, whereas SQL Server
        ' reports its own.
        subBytes(New Byte() {&H74, 0, 0, 4})
        subBVarChar(strProgram)
        subBytes(New Byte() {16, 0, 0, 0})
    End Sub

    Friend Sub subReturnStatus(intStatus As Integer)
        subByte(&H79)
        subBytes(BitConverter.GetBytes(intStatus))
    End Sub

    Friend Sub subColMetaData(lstKoloni As List(Of SqlKolona))
        subByte(&H81)
        subUShort(lstKoloni.Count)
        For Each kol As SqlKolona In lstKoloni
            subBytes(BitConverter.GetBytes(0)) ' user type
            ' Every column is reported nullable and updatable with user type 0, whatever its data,
            ' whereas SQL Server reports each column's real nullability.
            subUShort(&H9) ' nullable, updatable
            Select Case kol.Tip
                Case SqlTip.Int : subByte(&H26) : subByte(4)
                Case SqlTip.BigInt : subByte(&H26) : subByte(8)
                Case SqlTip.SmallInt : subByte(&H26) : subByte(2)
                Case SqlTip.TinyInt : subByte(&H26) : subByte(1)
                Case SqlTip.Bit : subByte(&H68) : subByte(1)
                Case SqlTip.Float : subByte(&H6D) : subByte(8)
                Case SqlTip.Real : subByte(&H6D) : subByte(4)
                Case SqlTip.DateTime : subByte(&H6F) : subByte(8)
                Case SqlTip.NVarChar
                    subByte(&HE7)
                    subUShort(If(kol.Dolzina > 0 AndAlso kol.Dolzina <= 4000, kol.Dolzina * 2, &HFFFF))
                    subBytes(marrCollation)
                Case SqlTip.VarBinary
                    subByte(&HA5) : subUShort(&HFFFF)
            End Select
            subBVarChar(kol.Ime)
        Next
    End Sub

    Friend Sub subRow(lstKoloni As List(Of SqlKolona), arrVrednosti As Object())
        subByte(&HD1)
        For i As Integer = 0 To lstKoloni.Count - 1
            Dim v As Object = arrVrednosti(i)
            Dim kol As SqlKolona = lstKoloni(i)
            Select Case kol.Tip
                Case SqlTip.Int, SqlTip.BigInt, SqlTip.SmallInt, SqlTip.TinyInt
                    If v Is Nothing Then
                        subByte(0)
                    Else
                        Dim n As Long = CLng(v)
                        Select Case kol.Tip
                            Case SqlTip.Int : subByte(4) : subBytes(BitConverter.GetBytes(CInt(n)))
                            Case SqlTip.BigInt : subByte(8) : subBytes(BitConverter.GetBytes(n))
                            Case SqlTip.SmallInt : subByte(2) : subBytes(BitConverter.GetBytes(CShort(n)))
                            Case Else : subByte(1) : subByte(CInt(n))
                        End Select
                    End If
                Case SqlTip.Bit
                    If v Is Nothing Then subByte(0) Else subByte(1) : subByte(If(CBool(v), 1, 0))
                Case SqlTip.Float
                    If v Is Nothing Then subByte(0) Else subByte(8) : subBytes(BitConverter.GetBytes(CDbl(v)))
                Case SqlTip.Real
                    If v Is Nothing Then subByte(0) Else subByte(4) : subBytes(BitConverter.GetBytes(CSng(v)))
                Case SqlTip.DateTime
                    If v Is Nothing Then
                        subByte(0)
                    Else
                        Dim d As Date = CDate(v)
                        Dim intDenovi As Integer = (d.Date - mdatPocetok).Days
                        Dim lngTikovi As Long = CLng(Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3))
                        ' 25919999 is the last 1/300-second tick of a day (24 × 3600 × 300 − 1),
                        ' so a time that rounds past midnight is held at that tick; SQL Server
                        ' instead carries such a value into the next day, as with 23:59:59.999.
                        If lngTikovi > 25919999 Then lngTikovi = 25919999
                        subByte(8)
                        subBytes(BitConverter.GetBytes(intDenovi))
                        subBytes(BitConverter.GetBytes(CUInt(lngTikovi)))
                    End If
                Case SqlTip.NVarChar
                    Dim arr As Byte() = If(v Is Nothing, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                    If kol.Dolzina > 0 AndAlso kol.Dolzina <= 4000 Then
                        If arr Is Nothing Then
                            subUShort(&HFFFF)
                        Else
                            If arr.Length > kol.Dolzina * 2 Then ReDim Preserve arr(kol.Dolzina * 2 - 1)
                            subUShort(arr.Length) : subBytes(arr)
                        End If
                    Else
                        subPlp(arr)
                    End If
                Case SqlTip.VarBinary
                    subPlp(CType(v, Byte()))
            End Select
        Next
    End Sub

    Private Sub subPlp(arr As Byte())
        If arr Is Nothing Then
            subBytes(BitConverter.GetBytes(ULong.MaxValue))
            Return
        End If
        subBytes(BitConverter.GetBytes(CULng(arr.Length)))
        If arr.Length > 0 Then
            subBytes(BitConverter.GetBytes(arr.Length))
            subBytes(arr)
        End If
        subBytes(BitConverter.GetBytes(0))
    End Sub

End Class

''' <summary>Reads the parameters of an RPC request: TYPE_INFO followed by the value.</summary>
Friend Class TdsCitac

    Private ReadOnly marr As Byte()
    Friend Pozicija As Integer
    Private Shared ReadOnly mencLatin As Encoding = Encoding.GetEncoding(28591)

    Friend Sub New(arr As Byte(), intPozicija As Integer)
        marr = arr
        Pozicija = intPozicija
    End Sub

    Friend Function fnByte() As Integer
        Pozicija += 1
        Return marr(Pozicija - 1)
    End Function

    Friend Function fnUShort() As Integer
        Pozicija += 2
        Return BitConverter.ToUInt16(marr, Pozicija - 2)
    End Function

    Private Function fnInt() As Integer
        Pozicija += 4
        Return BitConverter.ToInt32(marr, Pozicija - 4)
    End Function

    Private Function fnBytes(n As Integer) As Byte()
        Dim arr(n - 1) As Byte
        Buffer.BlockCopy(marr, Pozicija, arr, 0, n)
        Pozicija += n
        Return arr
    End Function

    Friend Function fnUnicode(intZnaci As Integer) As String
        Dim s As String = Encoding.Unicode.GetString(marr, Pozicija, intZnaci * 2)
        Pozicija += intZnaci * 2
        Return s
    End Function

    ''' <summary>A partially length-prefixed value (the (max) types); Nothing for NULL.</summary>
    Private Function fnPlp() As Byte()
        Dim lngDolzina As ULong = BitConverter.ToUInt64(marr, Pozicija)
        Pozicija += 8
        If lngDolzina = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n As Integer = fnInt()
            If n = 0 Then Exit Do
            ms.Write(marr, Pozicija, n)
            Pozicija += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function fnDatum(intDenovi As Integer, lngTikovi As Long, dblEdinica As Double) As Date
        Return New Date(1, 1, 1).AddDays(intDenovi).AddTicks(CLng(lngTikovi * dblEdinica))
    End Function

    Friend Function fnTypedValue() As Object
        Dim bytTip As Integer = fnByte()
        Select Case bytTip
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24 ' INTN, BITN, FLTN, DATETIMN, MONEYN, GUID
                fnByte()
                Dim n As Integer = fnByte()
                If n = 0 Then Return Nothing
                Dim arr As Byte() = fnBytes(n)
                Select Case bytTip
                    Case &H26
                        Select Case n
                            Case 1 : Return CLng(arr(0))
                            Case 2 : Return CLng(BitConverter.ToInt16(arr, 0))
                            Case 4 : Return CLng(BitConverter.ToInt32(arr, 0))
                            Case Else : Return BitConverter.ToInt64(arr, 0)
                        End Select
                    Case &H68 : Return arr(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(arr, 0)), BitConverter.ToDouble(arr, 0))
                    Case &H6F
                        If n = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(arr, 0)).AddMinutes(BitConverter.ToUInt16(arr, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(arr, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(arr, 4) / 0.3))
                    Case &H6E
                        If n = 4 Then Return BitConverter.ToInt32(arr, 0) / 10000.0
                        Return ((CLng(BitConverter.ToInt32(arr, 0)) << 32) Or BitConverter.ToUInt32(arr, 4)) / 10000.0
                    Case Else : Return New Guid(arr).ToString()
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                ' DECIMAL and NUMERIC values come back as Double, which holds only about 15
                ' significant digits, whereas SQL Server keeps them exact; MONEY above is turned
                ' into Double the same way.
                fnByte() : fnByte()
                Dim intSkala As Integer = fnByte()
                Dim n As Integer = fnByte()
                If n = 0 Then Return Nothing
                Dim arr As Byte() = fnBytes(n)
                Dim dblV As Double = 0
                For i As Integer = n - 1 To 1 Step -1
                    dblV = dblV * 256 + arr(i)
                Next
                dblV /= Math.Pow(10, intSkala)
                Return If(arr(0) = 1, dblV, -dblV)
            Case &H28 ' DATE
                Dim n As Integer = fnByte()
                If n = 0 Then Return Nothing
                Dim arr As Byte() = fnBytes(3)
                Return fnDatum(arr(0) Or (CInt(arr(1)) << 8) Or (CInt(arr(2)) << 16), 0, 0)
            Case &H29, &H2A, &H2B ' TIME, DATETIME2, DATETIMEOFFSET
                Dim intSkala As Integer = fnByte()
                Dim n As Integer = fnByte()
                If n = 0 Then Return Nothing
                Dim arr As Byte() = fnBytes(n)
                Dim intVreme As Integer = If(intSkala <= 2, 3, If(intSkala <= 4, 4, 5))
                Dim lngVreme As Long = 0
                For i As Integer = intVreme - 1 To 0 Step -1
                    lngVreme = (lngVreme << 8) Or arr(i)
                Next
                Dim dblEdinica As Double = Math.Pow(10, 7 - intSkala)
                If bytTip = &H29 Then Return New Date(1900, 1, 1).AddTicks(CLng(lngVreme * dblEdinica))
                ' For DATETIMEOFFSET the two offset bytes after the date are read past and never
                ' applied, so the value keeps its clock time with no offset, unlike SQL Server.
                Return fnDatum(arr(intVreme) Or (CInt(arr(intVreme + 1)) << 8) Or (CInt(arr(intVreme + 2)) << 16), lngVreme, dblEdinica)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim intMax As Integer = fnUShort()
                Dim blnTekst As Boolean = bytTip <> &HA5 AndAlso bytTip <> &HAD
                If blnTekst Then fnBytes(5)
                Dim arr As Byte()
                If intMax = &HFFFF Then
                    arr = fnPlp()
                Else
                    Dim n As Integer = fnUShort()
                    arr = If(n = &HFFFF, Nothing, fnBytes(n))
                End If
                If arr Is Nothing Then Return Nothing
                If Not blnTekst Then Return arr
                If bytTip = &HE7 OrElse bytTip = &HEF Then Return Encoding.Unicode.GetString(arr)
                ' CHAR and VARCHAR bytes are always decoded as Latin-1 (code page 28591), whatever
                ' the five collation bytes skipped above say, whereas SQL Server uses the
                ' collation's code page.
                Return mencLatin.GetString(arr)
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                fnInt()
                If bytTip <> &H22 Then fnBytes(5)
                Dim n As Integer = fnInt()
                If n = -1 Then Return Nothing
                Dim arr As Byte() = fnBytes(n)
                If bytTip = &H22 Then Return arr
                Return If(bytTip = &H63, Encoding.Unicode.GetString(arr), mencLatin.GetString(arr))
            Case &H30, &H34, &H38, &H7F, &H32 ' fixed TINYINT, SMALLINT, INT, BIGINT, BIT
                Select Case bytTip
                    Case &H30 : Return CLng(fnByte())
                    Case &H34 : Return CLng(BitConverter.ToInt16(fnBytes(2), 0))
                    Case &H38 : Return CLng(fnInt())
                    Case &H32 : Return fnByte() <> 0
                    Case Else : Return BitConverter.ToInt64(fnBytes(8), 0)
                End Select
            Case Else
                ' Types outside this list throw here, although SQL Server accepts them as RPC
                ' parameters.
                Throw New NotSupportedException("Parameter type 0x" & bytTip.ToString("X2") & " is not served by the SQL Server stand-in.")
        End Select
    End Function

End Class
