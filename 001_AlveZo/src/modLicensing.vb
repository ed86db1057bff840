Imports AlveZo.modDatabase
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli

Module modLicensing
    ''' <summary>
    ''' Free and Full are the levels this client sets (DefineLicense) from the server's value (0 no
    ''' licence, else a licence); the other names the code compares against are those two levels:
    ''' the restricted ones Free, Guard_Panels Full.
    ''' </summary>
    Friend Enum LicenseTypes
        Free
        Full
        Demo = Free
        Trial = Free
        Basic = Free
        Lite = Free
        AccessControl = Free
        Guard_Panels = Full
    End Enum
    ''' <summary>
    ''' Zero means no dongle was detected.
    ''' </summary>
    Friend HID_Rockey As Integer = 0
    Friend MELNEZOLicense As Integer = LicenseTypes.Free

    Sub DefineLicense()
        Try
            ' This compares against Free, whose value is 0, so any nonzero dongle value gives a
            ' Full licence.
            If HID_Rockey <> LicenseTypes.Free Then
                MELNEZOLicense = LicenseTypes.Full
                ' Hex shows the dongle value, for example 255 is shown as "FF".
                frmMain.tsslLicense.Text = My.Resources.LicenseFull & ": " & Hex(HID_Rockey)
            Else
                MELNEZOLicense = LicenseTypes.Free
                frmMain.tsslLicense.Text = My.Resources.LicenseFree
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Module
