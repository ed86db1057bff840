' Stand-in for System.Data.OleDb.OleDbType (Mono's OleDb is not implemented): the Access column
' types the programs name in their adapters' parameters, with the OLE DB type numbers.
Namespace Global.System.Data.OleDb

    Public Enum OleDbType As Integer
        SmallInt = 2
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        [Boolean] = 11
        TinyInt = 16
        UnsignedTinyInt = 17
        UnsignedInt = 19
        DBDate = 133
        VarWChar = 202
        VarBinary = 204
        LongVarBinary = 205
    End Enum

End Namespace
