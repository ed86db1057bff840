Module modRockey

    Declare Function RY2_Find Lib "ROCKEY2.DLL" () As Integer
    Declare Function RY2_Open Lib "ROCKEY2.DLL" (ByVal mode As Integer, ByVal uid As Integer, ByRef hid As Integer) As Integer

    Friend Function fnHasLicensedRockey() As Integer
        'returns 0 if License Rockey doesn't exist
        'returns the Rockey handle if License Rockey exists

        Dim iFndHandle As Integer
        Dim iRet As Integer

        'find Rockey
        iRet = RY2_Find()

        ' Zero or negative means no key was found, so opening is skipped.
        If iRet > 0 Then

            'if found, open Rockey
            iRet = RY2_Open(1, &H68A7EB99, iFndHandle)

            ' Only a negative result counts as failure; otherwise iFndHandle holds the handle that
            ' RY2_Open filled in.
            If iRet < 0 Then
                fnHasLicensedRockey = 0

            Else
                fnHasLicensedRockey = iFndHandle
            End If

        Else
            fnHasLicensedRockey = 0

        End If

    End Function
End Module 'modRockey
