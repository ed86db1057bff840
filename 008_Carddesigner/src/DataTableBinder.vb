''' <summary>
''' Lets a BinaryFormatter read only what the card designer saves (its settings, projects and the
''' designs the client prints from): a DataTable, which also writes its System.Version. Any other
''' type in the file stops the reading with a SerializationException. Compiled into 008 and 001.
''' </summary>
Friend Class DataTableBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim strAssembly As String = New System.Reflection.AssemblyName(assemblyName).Name
        If typeName = GetType(DataTable).FullName AndAlso strAssembly = "System.Data" Then Return GetType(DataTable)
        If typeName = GetType(Version).FullName AndAlso strAssembly = "mscorlib" Then Return GetType(Version)
        Throw New System.Runtime.Serialization.SerializationException("Unexpected type in card design file: " & typeName)
    End Function
End Class
