' Stands in for nssm.exe (the Windows service installer), the two commands the programs give:
'   nssm install NAME "program"   adds the service to the service registry (stubs/ServiceProcess)
'   nssm remove NAME confirm      ends the service's process if it runs and takes it out
' Exit code 0 on success, 1 with a message on error.
Imports System.IO
Imports System.ServiceProcess

Module modNssm

    Function Main(args() As String) As Integer
        Try
            If args.Length >= 3 AndAlso args(0).ToLowerInvariant() = "install" Then
                Return fnInstall(args(1), args(2))
            ElseIf args.Length >= 3 AndAlso args(0).ToLowerInvariant() = "remove" AndAlso args(2).ToLowerInvariant() = "confirm" Then
                Return fnRemove(args(1))
            End If
            Console.Error.WriteLine("Usage: nssm install <servicename> <program>" & vbLf & "       nssm remove <servicename> confirm")
            Return 1
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    Private Function fnInstall(strName As String, strProgram As String) As Integer
        Dim lstServices As List(Of ServiceEntry) = ServiceRegistry.fnRead()
        If ServiceRegistry.fnFind(lstServices, strName) IsNot Nothing Then
            Console.Error.WriteLine("Error creating service " & strName & ": the service already exists.")
            Return 1
        End If
        ' The program is named with Windows separators; it is kept as this machine's full path.
        Dim strExe As String = Path.GetFullPath(strProgram.Replace("\"c, Path.DirectorySeparatorChar))
        lstServices.Add(New ServiceEntry With {.Name = strName, .ExePath = strExe})
        ServiceRegistry.subWrite(lstServices)
        Console.WriteLine("Service """ & strName & """ installed successfully!")
        Return 0
    End Function

    Private Function fnRemove(strName As String) As Integer
        Dim lstServices As List(Of ServiceEntry) = ServiceRegistry.fnRead()
        Dim s As ServiceEntry = ServiceRegistry.fnFind(lstServices, strName)
        If s Is Nothing Then
            Console.Error.WriteLine("Can't open service " & strName & ": the service does not exist.")
            Return 1
        End If
        If ServiceRegistry.fnIsRunning(s) Then ServiceRegistry.subStop(s)
        lstServices.Remove(s)
        ServiceRegistry.subWrite(lstServices)
        Console.WriteLine("Service """ & strName & """ removed successfully!")
        Return 0
    End Function

End Module
