' Stands in for the Suprema template matcher (UFMatcher, UFM_STATUS).
' It compares the templates it is given: two templates match when their bytes (over the sizes given) are equal.
Namespace Suprema

    Public Enum UFM_STATUS As Integer
        UFM_OK = 0
        UFM_ERROR = -1
        UFM_ERR_INVALID_PARAMETERS = -4
    End Enum

    Public Class UFMatcher
        Public Property SecurityLevel As Integer = 4
        Public Property FastMode As Boolean = True

        Private Shared Function fnSame(ByVal t1() As Byte, ByVal n1 As Integer, ByVal t2() As Byte, ByVal n2 As Integer) As Boolean
            If n1 <> n2 Then Return False
            For i As Integer = 0 To n1 - 1
                If t1(i) <> t2(i) Then Return False
            Next
            Return True
        End Function

        Private Shared Function fnValid(ByVal t() As Byte, ByVal n As Integer) As Boolean
            Return t IsNot Nothing AndAlso n > 0 AndAlso n <= t.Length
        End Function

        ''' <summary>Compares two templates; VerifySucceed is True when their bytes are equal.</summary>
        Public Function Verify(ByVal Template1() As Byte, ByVal Template1Size As Integer, ByVal Template2() As Byte, ByVal Template2Size As Integer, ByRef VerifySucceed As Boolean) As UFM_STATUS
            VerifySucceed = False
            If Not fnValid(Template1, Template1Size) OrElse Not fnValid(Template2, Template2Size) Then Return UFM_STATUS.UFM_ERR_INVALID_PARAMETERS
            VerifySucceed = fnSame(Template1, Template1Size, Template2, Template2Size)
            Return UFM_STATUS.UFM_OK
        End Function

        ''' <summary>Looks Template1 up among the first TemplateNum templates; MatchIndex is the first equal one, or -1.</summary>
        Public Function Identify(ByVal Template1() As Byte, ByVal Template1Size As Integer, ByVal Template2Array()() As Byte, ByVal Template2SizeArray() As Integer, ByVal Template2Num As Integer, ByVal Timeout As Integer, ByRef MatchIndex As Integer) As UFM_STATUS
            MatchIndex = -1
            If Not fnValid(Template1, Template1Size) OrElse Template2Array Is Nothing OrElse Template2SizeArray Is Nothing Then Return UFM_STATUS.UFM_ERR_INVALID_PARAMETERS
            If Template2Num > Template2Array.Length OrElse Template2Num > Template2SizeArray.Length Then Return UFM_STATUS.UFM_ERR_INVALID_PARAMETERS
            For i As Integer = 0 To Template2Num - 1
                If fnValid(Template2Array(i), Template2SizeArray(i)) AndAlso fnSame(Template1, Template1Size, Template2Array(i), Template2SizeArray(i)) Then
                    MatchIndex = i
                    Exit For
                End If
            Next
            Return UFM_STATUS.UFM_OK
        End Function
    End Class

End Namespace
