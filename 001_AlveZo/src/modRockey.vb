''' <summary>
''' Wraps the ROCKEY2.DLL calls that count attached dongles and open one, returning its HID.
''' fnFindRockeys and fnOpenRockey can each show a modal error. fnHasLicensedRockey chains them and
''' stores the HID in HID_Rockey.
''' </summary>
Module modRockey
    Const UID As Integer = (CType(&H68A7, Integer) << 16) + &HEB99

    ''' <summary>
    ''' Module-wide state reused by every call; RY2_Open writes the handle into HID by reference.
    ''' </summary>
    Private HID, retCode As Integer

    'Enumeracija na site dongle
    Declare Function RY2_Find Lib "ROCKEY2.DLL" () As Integer

    'Dozvola za pristap
    Declare Function RY2_Open Lib "ROCKEY2.DLL" (mode As Integer, uid As Integer, ByRef hid As Integer) As Integer

    'Zatvoranje na pristapot
    Declare Sub RY2_Close Lib "ROCKEY2.DLL" (handle As Integer)

    Friend Function fnFindRockeys(ByRef showNotifications As Boolean) As Integer
        retCode = RY2_Find()
        ' Zero, or a negative error code, triggers the notification; the raw count is returned
        ' either way.
        If showNotifications AndAlso retCode < 1 Then
            Dim mNotification As New frmNotification(NotificationType.error, My.Resources.Rockey_NoRockeyAttachedToPC, NotificationDialogType.OK, False)
            mNotification.ShowDialog()
        End If
        Return retCode
    End Function

    Friend Function fnOpenRockey(ByRef showNotifications As Boolean) As Integer
        ' Mode 1 with the UID constant; any negative return code is reported to callers as HID 0.
        retCode = RY2_Open(1, UID, HID)
        If retCode < 0 Then
            If showNotifications Then
                Dim mNotification As New frmNotification(NotificationType.error, My.Resources.Rockey_NoRockeyAttachedToPC, NotificationDialogType.OK, False)
                mNotification.ShowDialog()
            End If
            Return 0
        Else
            Return HID
        End If
    End Function

    Friend Function fnHasLicensedRockey(ByRef showNotifications As Boolean) As Boolean
        Dim rockeyNumber As Integer = fnFindRockeys(showNotifications)
        If rockeyNumber > 0 Then
            ' Open is attempted only when at least one dongle is found.
            HID_Rockey = fnOpenRockey(showNotifications)
            If HID_Rockey <> 0 Then
                Return True
            End If
        End If
        Return False
    End Function
End Module
