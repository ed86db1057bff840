''' <summary>
''' Detects a ROCKEY2 hardware key through ROCKEY2.DLL. fnHasLicensedRockey finds a key, opens it
''' with a fixed ID and returns its handle, or 0 when none is found or opening fails.
''' </summary>
Module modRockey
    Public Declare Function RY2_Find Lib "ROCKEY2.DLL" () As Integer
    Public Declare Function RY2_Open Lib "ROCKEY2.DLL" (ByVal mode As Integer, ByVal uid As Integer, ByRef hid As Integer) As Integer

    Friend Function fnHasLicensedRockey() As Integer
        Dim WRK_HANDLE As Integer
        Dim rc As Integer
        rc = RY2_Find
        If rc > 0 Then
            rc = RY2_Open(1, &H68A7EB99, WRK_HANDLE)
            If rc < 0 Then
                fnHasLicensedRockey = 0
            Else
                fnHasLicensedRockey = WRK_HANDLE
            End If
        Else
            fnHasLicensedRockey = 0
        End If
    End Function
End Module
