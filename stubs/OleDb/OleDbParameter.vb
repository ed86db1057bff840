' Stand-in for System.Data.OleDb.OleDbParameter and OleDbParameterCollection (Mono's OleDb is not
' implemented). As with the Access provider, parameters bind by position: the names are kept for
' the callers only.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private mtipOleDb As OleDbType = OleDbType.VarWChar
        Private mblnTipSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(strName As String, tipOleDb As OleDbType)
            ParameterName = strName
            OleDbType = tipOleDb
        End Sub

        Public Sub New(strName As String, tipOleDb As OleDbType, intSize As Integer)
            Me.New(strName, tipOleDb)
            Size = intSize
        End Sub

        Public Sub New(strName As String, tipOleDb As OleDbType, intSize As Integer, strSourceColumn As String)
            Me.New(strName, tipOleDb, intSize)
            SourceColumn = strSourceColumn
        End Sub

        Public Sub New(strName As String, objValue As Object)
            ParameterName = strName
            ' Setting Value here leaves OleDbType at VarWChar and DbType at String, unlike the OLE
            ' DB provider, which infers both from the value's type; IsTypeSet stays False, so
            ' callers can tell.
            Value = objValue
        End Sub

        Public Property OleDbType As OleDbType
            Get
                Return mtipOleDb
            End Get
            Set(value As OleDbType)
                mtipOleDb = value
                mblnTipSet = True
            End Set
        End Property

        ''' <summary>True when the caller named the type; AddWithValue leaves it to the value.</summary>
        Friend ReadOnly Property IsTypeSet As Boolean
            Get
                Return mblnTipSet
            End Get
        End Property

        Public Overrides Property DbType As DbType
            Get
                Select Case mtipOleDb
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.Double : Return DbType.Double
                    ' DBDate gives DbType.DateTime in this stub, where the provider maps it to
                    ' DbType.Date.
                    Case OleDbType.Date, OleDbType.DBDate : Return DbType.DateTime
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.TinyInt : Return DbType.SByte
                    Case OleDbType.UnsignedTinyInt : Return DbType.Byte
                    Case OleDbType.UnsignedInt : Return DbType.UInt32
                    Case OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(value As DbType)
                ' Int64 becomes Integer, Single and Decimal become Double, and DbType.Date becomes
                ' Date here, where the provider uses BigInt, Single, Decimal and DBDate.
                Select Case value
                    Case DbType.Int16 : OleDbType = OleDbType.SmallInt
                    Case DbType.Int32, DbType.Int64 : OleDbType = OleDbType.Integer
                    Case DbType.Double, DbType.Single, DbType.Decimal : OleDbType = OleDbType.Double
                    Case DbType.Date, DbType.DateTime : OleDbType = OleDbType.Date
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Byte : OleDbType = OleDbType.UnsignedTinyInt
                    Case DbType.Binary : OleDbType = OleDbType.VarBinary
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            mtipOleDb = OleDbType.VarWChar
            mblnTipSet = False
        End Sub

        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mlistParametri As New List(Of OleDbParameter)

        ''' <summary>
        ''' Neither this nor the Object overload rejects Nothing or a parameter already held by
        ''' another collection, where the provider throws ArgumentNullException or
        ''' ArgumentException.
        ''' </summary>
        Public Overloads Function Add(prm As OleDbParameter) As OleDbParameter
            mlistParametri.Add(prm)
            Return prm
        End Function

        Public Overloads Function Add(strName As String, tipOleDb As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(strName, tipOleDb))
        End Function

        Public Overloads Function Add(strName As String, tipOleDb As OleDbType, intSize As Integer) As OleDbParameter
            Return Add(New OleDbParameter(strName, tipOleDb, intSize))
        End Function

        Public Overloads Function Add(strName As String, tipOleDb As OleDbType, intSize As Integer, strSourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(strName, tipOleDb, intSize, strSourceColumn))
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            mlistParametri.Add(CType(value, OleDbParameter))
            Return mlistParametri.Count - 1
        End Function

        Public Function AddWithValue(strName As String, objValue As Object) As OleDbParameter
            Return Add(New OleDbParameter(strName, objValue))
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each objP As Object In values
                Add(objP)
            Next
        End Sub

        Public Overrides Sub Clear()
            mlistParametri.Clear()
        End Sub

        Public Overloads Overrides Function Contains(value As Object) As Boolean
            Return mlistParametri.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(mlistParametri, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mlistParametri.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mlistParametri.GetEnumerator()
        End Function

        Protected Overloads Overrides Function GetParameter(index As Integer) As DbParameter
            Return mlistParametri(index)
        End Function

        Protected Overloads Overrides Function GetParameter(parameterName As String) As DbParameter
            ' A name that is not found makes IndexOf give -1, so the list throws
            ' ArgumentOutOfRangeException here and in the other by-name members, where the
            ' provider throws IndexOutOfRangeException.
            Return mlistParametri(IndexOf(parameterName))
        End Function

        Public Overloads Overrides Function IndexOf(value As Object) As Integer
            Return mlistParametri.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function IndexOf(parameterName As String) As Integer
            Return mlistParametri.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            mlistParametri.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub Remove(value As Object)
            mlistParametri.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overloads Overrides Sub RemoveAt(index As Integer)
            mlistParametri.RemoveAt(index)
        End Sub

        Public Overloads Overrides Sub RemoveAt(parameterName As String)
            mlistParametri.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overloads Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mlistParametri(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overloads Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mlistParametri(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mlistParametri
            End Get
        End Property

        Default Public Overloads Property Item(index As Integer) As OleDbParameter
            Get
                Return mlistParametri(index)
            End Get
            Set(value As OleDbParameter)
                mlistParametri(index) = value
            End Set
        End Property

        Default Public Overloads Property Item(parameterName As String) As OleDbParameter
            Get
                Return mlistParametri(IndexOf(parameterName))
            End Get
            Set(value As OleDbParameter)
                mlistParametri(IndexOf(parameterName)) = value
            End Set
        End Property

    End Class

End Namespace
