' Stands in for the Bunifu animator library (BunifuAnimatorNS.AnimationType), of which the client
' passes one value to frmNotification. The other callers of frmNotification pass 3 in the same place.
Namespace BunifuAnimatorNS

    Public Enum AnimationType
        VertSlide = 3
    End Enum

End Namespace
