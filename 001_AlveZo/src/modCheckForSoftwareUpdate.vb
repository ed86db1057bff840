''' <summary>
''' Reads the update description (lines "&lt;Version&gt;", the version, "&lt;History&gt;" ... "&lt;History end&gt;")
''' from the update URL of Info.txt (OEM.UpdateURL).
''' </summary>
Module modCheckForSoftwareUpdate

    ''' <summary>
    ''' The text at OEM.UpdateURL, or Nothing when it cannot be read.
    ''' </summary>
    Friend Function DownloadUpdateFileAsync() As String
        Try
            Using wc As New Net.WebClient
                wc.Encoding = Text.Encoding.UTF8
                Return wc.DownloadString(OEM.UpdateURL).Replace(vbCr, "")
            End Using
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, "", 0, Nothing, 0)
            Return Nothing
        End Try
    End Function

End Module
