' Stand-in for System.Data.OleDb.OleDbException (Mono's OleDb is not implemented): the error the
' Access database stand-in raises when a file cannot be opened or a statement fails.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(strMessage As String, exInner As Exception)
            MyBase.New(strMessage, exInner)
        End Sub

    End Class

End Namespace
