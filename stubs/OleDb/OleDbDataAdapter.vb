' Stand-in for System.Data.OleDb.OleDbDataAdapter (Mono's OleDb is not implemented): Fill and
' Update come from System.Data.Common.DbDataAdapter and run the Select/Insert/Update/Delete commands
' of the Access database stand-in.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Unlike the real adapter, this stub declares no RowUpdating or RowUpdated events and no Fill
    ''' overload that takes an ADO Recordset.
    ''' </summary>
    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(cmdSelect As OleDbCommand)
            SelectCommand = cmdSelect
        End Sub

        Public Sub New(strSelect As String, conConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(strSelect, conConnection)
        End Sub

        Public Sub New(strSelect As String, strConnectionString As String)
            SelectCommand = New OleDbCommand(strSelect, New OleDbConnection(strConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return CType(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

    End Class

End Namespace
