''' <summary>
''' Holds a global list pairing each system time zone Id with its display name; CreateTimeZonesList
''' appends on every call, so calling it twice duplicates entries.
''' </summary>
Module modWorldTimeZones
    Friend glistTimeZones As New List(Of classTimeZone)
    Friend Sub CreateTimeZonesList()

        Dim timeZones As System.Collections.ObjectModel.ReadOnlyCollection(Of TimeZoneInfo) = TimeZoneInfo.GetSystemTimeZones

        For Each timeZone As TimeZoneInfo In timeZones
            glistTimeZones.Add(New classTimeZone With {.ID = timeZone.Id, .DisplayName = timeZone.DisplayName})
        Next
    End Sub
    Friend Class classTimeZone
        Property ID As String
        Property DisplayName As String
    End Class

End Module
