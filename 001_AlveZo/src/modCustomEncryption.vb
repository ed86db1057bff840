''' <summary>
''' Loads the card-encryption settings the program uses into the shared CustomEncryption value.
''' GetCustomEncryption finds the 'DesfireEncryption' row in gdtSistem, splits its Value1 on "|"
''' and, when at least eight fields are present, stores the key and application id as both text and
''' bytes, plus six single-byte settings. Otherwise it installs fixed defaults. Any exception is
''' logged through subAddEventToTable and leaves the previous CustomEncryption in place, because the
''' assignment never runs. The two lists pair a display name with a byte code, and each holds one
''' entry coded 0.
''' </summary>
Module modCustomEncryption
    Friend ReadOnly DataEncryptions As New List(Of KeyValuePair(Of String, Byte)) From {
        New KeyValuePair(Of String, Byte)("Encyphered (AES)", 0)
    }

    Friend ReadOnly EncryptionKeyTypes As New List(Of KeyValuePair(Of String, Byte)) From {
        New KeyValuePair(Of String, Byte)("AES", 0)
    }

    Structure EncryptionSetting
        Dim AppKey As String
        Dim bAppKey() As Byte
        Dim AppID As String
        Dim bAppID() As Byte
        Dim FileID As Byte
        Dim KeyNumber As Byte
        Dim Offset As Byte
        Dim Length As Byte
        Dim DataEncryption As Byte
        Dim KeyType As Byte
    End Structure

    Friend CustomEncryption As New EncryptionSetting

    Friend Sub GetCustomEncryption()
        Try
            ' First() throws when no row has Parameter = 'DesfireEncryption', and the Catch below
            ' handles it, so a missing row keeps the old settings rather than loading the
            ' defaults.
            Dim sEncSetting = Split(gdtSistem.Select("Parameter = 'DesfireEncryption'").First()("Value1").ToString, "|")
            ' Fields 0 to 7 are required and any extra fields are ignored. A field that CByte
            ' cannot convert to 0..255 throws and is logged.
            If sEncSetting.Count > 7 Then
                CustomEncryption = New EncryptionSetting With {
                .AppKey = sEncSetting(0),
                .bAppKey = HexStringToByteArray(sEncSetting(0)),
                .AppID = sEncSetting(1),
                .bAppID = HexStringToByteArray(sEncSetting(1)),
                .FileID = CByte(sEncSetting(2)),
                .KeyNumber = CByte(sEncSetting(3)),
                .Offset = CByte(sEncSetting(4)),
                .Length = CByte(sEncSetting(5)),
                .DataEncryption = CByte(sEncSetting(6)),
                .KeyType = CByte(sEncSetting(7))
                }
            Else
                ' The defaults agree with each other: 32 hex zeros match 16 zero key bytes, and
                ' "000001" matches the bytes 0, 0, 1.
                CustomEncryption = New EncryptionSetting With {
                .AppKey = "00000000000000000000000000000000",
                .bAppKey = New Byte(15) {},
                .AppID = "000001",
                .bAppID = New Byte() {0, 0, 1},
                .FileID = 0,
                .KeyNumber = 0,
                .Offset = 0,
                .Length = 4,
                .DataEncryption = 0,
                .KeyType = 0
                }
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Module
