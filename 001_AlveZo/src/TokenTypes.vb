''' <summary>
''' The kinds of ID a user's card slot holds (ID_type, ID_type1..3 of Users): the shown name and the
''' stored type byte, 0 to 9 as the ID_type_0..9 texts (7 is a car plate, 8 a remote with rolling code).
''' The ID type combos of frmUsers bind to it (DisplayMember Key, ValueMember Value).
''' </summary>
Friend Module modTokenTypes

    Friend ReadOnly Property TokenTypes As List(Of KeyValuePair(Of String, Byte))
        Get
            Dim listTypes As New List(Of KeyValuePair(Of String, Byte))
            For i As Byte = 0 To 9
                listTypes.Add(New KeyValuePair(Of String, Byte)(My.Resources.ResourceManager.GetString("ID_type_" & i.ToString, My.Resources.Culture), i))
            Next
            Return listTypes
        End Get
    End Property

End Module
