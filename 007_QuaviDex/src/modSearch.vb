''' <summary>
''' Match predicates that test one portal or controller-type record against a global value, so the
''' caller must set that global before each search; their single-argument Boolean shape fits
''' Predicate(Of T) lookups.
''' </summary>
Module modSearch
    Friend Function FindPortalBy_RedBr(ByVal s As stPortal) As Boolean
        If s.RedBr = gintPortal Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A portal matches only when it is networked and its IP equals gstrPortalIP.
    ''' </summary>
    Friend Function FindPortalByIP(ByVal s As stPortal) As Boolean
        If s.Network = True And s.IP = gstrPortalIP Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function FindPortalBy_Name(ByVal s As stPortal) As Boolean
        If s.Name = gstrPortalName Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function FindControllerType_By_RedBr(ByVal s As stControllerType) As Boolean
        If s.RedBr = gintCT Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the same gintCT as the RedBr search, so it must hold a PCode here.
    ''' </summary>
    Friend Function FindControllerType_By_PCode(ByVal s As stControllerType) As Boolean
        If s.PCode = gintCT Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
