Imports System.Security.Cryptography

''' <summary>
''' AES pieces of the Gen2 reader setup: the settings export/import file (AES-128 CBC over the
''' 384-byte settings array, no padding), the DESFire key diversification (AES CMAC) and the
''' 13 zero bytes that pad the reader's DESFire frames.
''' </summary>
Module Gen2Diversification

    ''' <summary>
    ''' 13 zero bytes (the empty tail of the create/commit frames and the erase payload).
    ''' </summary>
    Friend ReadOnly AllZero As Byte() = New Byte(12) {}

    Friend Function AESEncrypt(ByVal Key As Byte(), ByVal IV As Byte(), ByVal Data As Byte()) As Byte()
        Using aes As Aes = Aes.Create()
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.None
            Using enc As ICryptoTransform = aes.CreateEncryptor(Key, IV)
                Return enc.TransformFinalBlock(Data, 0, Data.Length)
            End Using
        End Using
    End Function

    Friend Function AESDecrypt(ByVal Key As Byte(), ByVal IV As Byte(), ByVal Data As Byte()) As Byte()
        Using aes As Aes = Aes.Create()
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.None
            Using dec As ICryptoTransform = aes.CreateDecryptor(Key, IV)
                Return dec.TransformFinalBlock(Data, 0, Data.Length)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' AES CMAC (RFC 4493) of Data under Key, the CBC chain starting from IV: 16 bytes.
    ''' </summary>
    Friend Function AESCMAC(ByVal Key As Byte(), ByVal IV As Byte(), ByVal Data As Byte()) As Byte()
        Dim L As Byte() = AESEncrypt(Key, New Byte(15) {}, New Byte(15) {})
        Dim K1 As Byte() = fnCMACSubkey(L)
        Dim K2 As Byte() = fnCMACSubkey(K1)

        Dim n As Integer = Math.Max(1, CInt(Math.Ceiling(Data.Length / 16.0)))
        Dim blnFull As Boolean = Data.Length > 0 AndAlso Data.Length Mod 16 = 0
        Dim msg(n * 16 - 1) As Byte
        Buffer.BlockCopy(Data, 0, msg, 0, Data.Length)
        If Not blnFull Then msg(Data.Length) = &H80
        Dim Ksub As Byte() = If(blnFull, K1, K2)
        For i As Integer = 0 To 15
            msg((n - 1) * 16 + i) = msg((n - 1) * 16 + i) Xor Ksub(i)
        Next

        Dim chain As Byte() = AESEncrypt(Key, IV, msg)
        Dim mac(15) As Byte
        Buffer.BlockCopy(chain, chain.Length - 16, mac, 0, 16)
        Return mac
    End Function

    Private Function fnCMACSubkey(ByVal K As Byte()) As Byte()
        Dim r(15) As Byte
        For i As Integer = 0 To 15
            r(i) = CByte((CInt(K(i)) << 1) And &HFF)
            If i < 15 AndAlso (K(i + 1) And &H80) <> 0 Then r(i) = r(i) Or CByte(1)
        Next
        If (K(0) And &H80) <> 0 Then r(15) = r(15) Xor CByte(&H87)
        Return r
    End Function

End Module
