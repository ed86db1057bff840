Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Funkciite na modFunkcii sto gi koristat i klientot (AlveZo) i serverot (MELNEZO Server):
''' adresi i poraki do kontrolerite, AES poraki, serijalizacija i kompresija na redovi i tabeli.
''' Edna datoteka, kompajlirana vo dvata dela.
''' </summary>
Partial Module modFunkcii
    ''' <summary>
    ''' vo string formatot <c>XXYZZZZ</c> go prevrtuva vo <c>XXYZZZ</c>
    ''' </summary>
    ''' <param name="strX">Format XXYZZZZ</param>
    ''' <returns>Format XXYZZZ</returns>
    Friend Function fnCalAddress(ByVal strX As String) As Byte()
        ' Any step that throws is skipped and execution carries on with the next line, so bad
        ' input never raises an exception here.
        On Error Resume Next
        ' A 12-character address is read as four groups split by single characters at positions 3,
        ' 6 and 9; dropping those leaves the 9-digit form the packing below reads.
        If strX.Length = 12 Then
            strX = Mid(strX, 1, 2) + Mid(strX, 4, 2) + Mid(strX, 7, 2) + Mid(strX, 10, 3)
        End If
        Dim sifra1 As Byte = CByte(Mid(strX, 1, 2)) : sifra1 <<= 1
        Dim sifra2 As Byte = CByte(Mid(strX, 3, 2)) : sifra1 += (sifra2 >> 3)
        Dim sifra3 As Byte = CByte(Mid(strX, 5, 2)) : sifra3 = ((sifra2 << 5) + sifra3)
        Dim sifra4 As Byte = CByte(Mid(strX, 7, 3))
        Return {sifra1, sifra3, sifra4}
    End Function
    ''' <summary>
    ''' Gi dodava posledenve zadolzitelni dodatoci
    ''' </summary>
    ''' <param name="arrX">LIST(Of Byte) vo koj se pravi proverka</param>
    ''' <returns>Proveren LIST(Of Byte)</returns>
    Friend Function fnCalPoolStr(ByVal arrX As Byte()) As List(Of Byte)
        ' Only the trailer 2, 0, 23 is added; there is no CRC, start byte or end byte, unlike
        ' fnACKStr.
        Dim arrPoolStr As New List(Of Byte)
        With arrPoolStr
            .Clear()
            .AddRange(arrX)
            .Add(CHR_2)
            .Add(CHR_0)
            .Add(23)
        End With
        Return arrPoolStr
    End Function
    Friend Function fnACKStr(ByVal arrX() As Byte) As Byte()
        Dim arrPoolStr As New List(Of Byte)
        arrPoolStr.AddRange(arrX)
        arrPoolStr.Add(CHR_2)
        arrPoolStr.Add(CHR_0)
        arrPoolStr.Add(255)
        arrPoolStr.Add(23)
        ' The CRC covers the payload plus 2, 0, 255, 23 and is taken before framing, so the &H21
        ' start and 10 end bytes lie outside it. The result is &H21, payload, 2, 0, 255, 23, CRC
        ' low, CRC high, 10.
        arrPoolStr.AddRange(CRC.fnCRC_EWS(arrPoolStr))
        arrPoolStr.Insert(0, &H21)
        arrPoolStr.Add(10)
        Return arrPoolStr.ToArray
    End Function
    ''' <summary>
    ''' CInt throws on text that is not a number; nothing is caught here.
    ''' </summary>
    Friend Function ConvertStringToInt(ByVal str As String) As Integer
        Return CInt(str)
    End Function
    Friend Function ConvertStringToByte(ByVal str As String) As Byte
        Return CByte(str)
    End Function
    ''' <summary>
    ''' AES-128 in CBC mode with the shared AES_IV and zero padding; fnCreateMessage pads to a
    ''' multiple of 16 before it calls this.
    ''' </summary>
    Friend Function fnEncrypt(ByVal data As Byte(), ByRef key As Byte()) As Byte()
        Using memoryEncryption As New MemoryStream()
            Using aesAlg As New RijndaelManaged
                ' Specify AES parameters.
                aesAlg.Mode = CipherMode.CBC
                aesAlg.KeySize = 128 : aesAlg.BlockSize = 128 : aesAlg.FeedbackSize = 128 : aesAlg.Padding = PaddingMode.Zeros
                Using csEncryption As New CryptoStream(memoryEncryption, aesAlg.CreateEncryptor(key, AES_IV), CryptoStreamMode.Write)
                    csEncryption.Write(data, 0, data.Length)
                    data = memoryEncryption.ToArray
                End Using
            End Using
        End Using
        Return data
    End Function
    ''' <summary>
    ''' data is ByRef and is replaced by the plaintext, so the caller's array changes too.
    ''' </summary>
    Friend Function fnDecrypt(ByRef data As Byte(), ByRef key As Byte()) As Byte()
        Using aesAlg As New RijndaelManaged
            ' Specify AES parameters.
            aesAlg.Mode = CipherMode.CBC
            aesAlg.KeySize = 128 : aesAlg.BlockSize = 128 : aesAlg.FeedbackSize = 128 : aesAlg.Padding = PaddingMode.Zeros
            Using msDecrypt As New MemoryStream(data)
                Using csDecrypt As New CryptoStream(msDecrypt, aesAlg.CreateDecryptor(key, AES_IV), CryptoStreamMode.Read)
                    Using br As New BinaryReader(csDecrypt)
                        ' Zero padding is not removed, so the result keeps the trailing zero bytes
                        ' that fnCreateMessage added; the caller must trim them itself.
                        data = br.ReadBytes(data.Length)
                    End Using
                End Using
            End Using
        End Using
        Return data
    End Function
    Friend Function fnCreateMessage(ByRef data As List(Of Byte), ByRef AesKey() As Byte) As List(Of Byte)
        ' Adding this byte and then padding with zeros changes the caller's list, because data is
        ' passed ByRef.
        data.Add(Now.Second) 'validacija dali kluchot e ok ako ja vrati istata vrednost
        ' For example, 20 data bytes plus the second byte make 21, which pads to 32.
        While data.Count Mod 16 <> 0 : data.Add(0) : End While
        data = fnEncrypt(data.ToArray, AesKey).ToList
        ' BitConverter.GetBytes(Integer) gives 4 bytes in the machine's byte order. The frame is
        ' &H21, length, ciphertext, 10; 32 ciphertext bytes make a 38-byte frame.
        data.InsertRange(0, BitConverter.GetBytes(data.Count))
        data.Insert(0, &H21) : data.Add(10)
        Return data
    End Function
    ''' <summary>
    ''' Only the values in ItemArray are stored, not the column schema. Any failure returns Nothing.
    ''' </summary>
    Friend Function fnSerializeAndCompressDATAROW(ByRef row As DataRow) As Byte()
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Using serializationStream As New MemoryStream
                formatter.Serialize(serializationStream, row.ItemArray)
                formatter = Nothing 'SERIALIZACIJA

                Using myMemoryStream As New MemoryStream
                    Dim myGZipStream As New System.IO.Compression.GZipStream(myMemoryStream, Compression.CompressionMode.Compress, False)
                    myGZipStream.Write(serializationStream.ToArray, 0, CType(serializationStream.Length, Integer))
                    ' With leaveOpen False, Close also closes myMemoryStream, but
                    ' MemoryStream.ToArray still returns its bytes after it is closed.
                    myGZipStream.Close() ' zatvori go objektot za da se napolni myMemoryStream
                    Return myMemoryStream.ToArray 'return byte array KOMPRESIJA
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        Finally : GC.Collect()
        End Try
    End Function
    Friend Function fnDeSerializeAndDeCompressDATAROW(ByRef arrData As Byte(), ByRef dtTabela As DataTable) As DataRow
        Try
            Using myMemoryStream As New MemoryStream 'Serializacija
                Using myCompressedData As New MemoryStream(arrData) 'kompresirani podatoci
                    Dim myGZipStream As New System.IO.Compression.GZipStream(myCompressedData, Compression.CompressionMode.Decompress, False)
                    myGZipStream.CopyTo(myMemoryStream) : myGZipStream.Close() 'raspakuvaj
                End Using

                ' NewRow gives a detached row with the table's schema, and the values are assigned
                ' by position. The table must have the same column order as the serialized row,
                ' and the caller must add the row itself.
                Dim row As DataRow = dtTabela.NewRow
                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                myMemoryStream.Position = 0 : row.ItemArray = bf.Deserialize(myMemoryStream) : bf = Nothing 'deserijalizacija
                Return row
            End Using
        Catch ex As Exception
            Return Nothing
        Finally : GC.Collect()
        End Try
    End Function
    ''' <summary>
    ''' The whole DataTable, schema included, comes back from the stream, so no target table is
    ''' needed. Any failure returns Nothing.
    ''' </summary>
    Friend Function fnDeSerializeAndDeCompressDATATABLE(ByRef arrData As Byte()) As DataTable
        Try
            Dim dtt As New DataTable
            Using myMemoryStream As New MemoryStream 'Serializacija
                Using myCompressedData As New MemoryStream(arrData) 'kompresirani podatoci
                    Dim myGZipStream As New System.IO.Compression.GZipStream(myCompressedData, Compression.CompressionMode.Decompress, False)
                    myGZipStream.CopyTo(myMemoryStream) : myGZipStream.Close() 'raspakuvaj
                End Using

                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                myMemoryStream.Position = 0 : dtt = CType(bf.Deserialize(myMemoryStream), DataTable)  'deserijalizacija
            End Using
            Return dtt
        Catch ex As Exception
            Return Nothing
        Finally : GC.Collect()
        End Try
    End Function
    Friend Function fnHasChangesInDATAROW_GetChanges(ByRef rowOrginal As DataRow, ByRef rowShadow As DataRow) As Boolean
        ' The result is False, with nothing copied, only when a row is missing or the column
        ' counts differ; otherwise it is True whether or not any value changed.
        If rowOrginal Is Nothing OrElse rowShadow Is Nothing Then Return False
        If rowOrginal.ItemArray.Length <> rowShadow.ItemArray.Length Then Return False
        ' Columns are looked up by name in rowShadow, so it needs every column of the original's
        ' table. A missing one throws, and nothing catches it here.
        For Each dcX As DataColumn In rowOrginal.Table.Columns
            Dim strDcName As String = dcX.ColumnName
            ' A DBNull in the shadow row leaves the original value unchanged, so this copy cannot
            ' clear a field.
            If Not IsDBNull(rowShadow.Item(strDcName)) Then
                If strDcName <> "RedBr" Then rowOrginal.Item(strDcName) = rowShadow.Item(strDcName) 'se vrakja primaren kluc vrednosta ama null e ovde
            End If
        Next
        ' The row stays modified, so the server's adapter that saves it next writes the changes.
        Return True
    End Function
    ''' <summary>
    ''' This is the counterpart of fnDeSerializeAndDeCompressDATATABLE: binary serialization
    ''' followed by GZip. Any failure returns Nothing.
    ''' </summary>
    Friend Function fnSerializeAndCompressDATATABLE(ByRef table As DataTable) As Byte()
        Try
            Using myMemoryStream As New MemoryStream 'Serializacija
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Serialize(myMemoryStream, table)

                Using myMemoryStreamGZipped As New MemoryStream 'Kompresija na serializiranata datatabela
                    Dim myGZipStream As New System.IO.Compression.GZipStream(myMemoryStreamGZipped, Compression.CompressionMode.Compress, False)
                    myGZipStream.Write(myMemoryStream.ToArray, 0, CType(myMemoryStream.Length, Integer))
                    myGZipStream.Close() ' zatvori go objektot za da se napolni myMemoryStreamGZipped
                    Return myMemoryStreamGZipped.ToArray
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        Finally : GC.Collect()
        End Try
    End Function
    Friend Function fnIsBiometryDigitalPersona(ByVal intType As Integer) As Boolean
        Select Case intType
            ' Types 36 to 45 are a subset of the ranges fnIsBiometry accepts.
            Case 36 To 45
                Return True
            Case Else
                Return False
        End Select
    End Function
    Friend Function fnIsBiometry(ByVal intType As Integer) As Boolean
        Select Case intType
            ' Case ranges are inclusive, so "16 To 20" includes 19.
            Case 3, 4, 6, 7, 10, 11, 12, 14, 16 To 20, 24 To 28, 36 To 45
                Return True
            Case Else
                Return False
        End Select
    End Function
    Friend Function fnIsBiometryNOT_FOC(ByVal intType As Integer) As Boolean
        Select Case intType
            ' This is the fnIsBiometry set without 19, 27, 39 and 44.
            Case 3, 4, 6, 7, 10, 11, 12, 14, 16, 17, 18, 20, 24, 25, 26, 28, 36, 37, 38, 40, 41, 42, 43, 45
                Return True
            Case Else
                Return False
        End Select
    End Function
End Module
