''' <summary>
''' Single-parameter Boolean functions shaped as Predicate(Of T), used for list searches. Each one
''' compares its argument with a global (gintPortal, gstrPortalIP, gintCT, gstrControllerType,
''' gintUser), so callers must set that global before searching. FindPortalByIP matches only portals
''' whose Network flag is set. Both controller-type lookups read gintCT, and FindStart matches the
''' byte value 33.
''' </summary>
Module modSearch
    Friend Function FindPortalBy_RedBr(s As stPortal) As Boolean
        If s.RedBr = gintPortal Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindPortalByIP(s As stPortal) As Boolean
        If (s.Network) And (s.IP = gstrPortalIP) Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindControllerType_By_RedBr(s As stControllerType) As Boolean
        If s.RedBr = gintCT Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindControllerType_By_PCode(s As stControllerType) As Boolean
        If s.PCode = gintCT Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindControllerType_By_Name(s As stControllerType) As Boolean
        If s.Name = gstrControllerType Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindStart(s As Byte) As Boolean
        If s = 33 Then
            Return True
        Else : Return False
        End If
    End Function
    Friend Function FindUser_By_RedBr(s As Integer) As Boolean
        If s = gintUser Then
            Return True
        Else : Return False
        End If
    End Function
End Module
