Imports System.Reflection

Module modArray
    ''' <summary>
    ''' Loads every Portals row, sorted by name, through the Access or SQL adapter picked by
    ''' gstrDBType, and appends one stPortal per row to glistPortals; returns False after logging if
    ''' the adapter setup or any conversion fails.
    ''' </summary>
    Friend Function fnReadPortals() As Boolean
        Try
            Dim dtPortals As New DataTable
            If fnSetdaPortals() = False Then
                Return False
            End If
            Select Case gstrDBType
                Case "Access"
                    gaccdaPortals.SelectCommand.CommandText = "SELECT * FROM Portals ORDER BY Name"
                    gaccdaPortals.Fill(dtPortals)
                    ' The adapter is released after one fill, so fnSetdaPortals, called at the
                    ' top, must run again before any later read.
                    gaccdaPortals = Nothing
                Case "SQL"
                    gsqldaPortals.SelectCommand.CommandText = "SELECT * FROM Portals ORDER BY Name"
                    gsqldaPortals.Fill(dtPortals)
                    gsqldaPortals = Nothing
            End Select

            For Each dr As DataRow In dtPortals.Rows
                Dim stPortal As New stPortal
                stPortal.RedBr = CInt(dr("RedBr"))
                stPortal.strRedBr = CStr(stPortal.RedBr)
                stPortal.Name = CStr(dr("Name"))
                stPortal.Com = CStr(dr("Com"))
                stPortal.Network = CBool(dr("Network"))
                stPortal.IP = CStr(dr("IP"))
                stPortal.Port = CStr(dr("Port"))
                stPortal.ResponseTime = CInt(dr("ResponseTime"))
                ' Every portal loaded here starts with PullNow set.
                stPortal.PullNow = True
                glistPortals.Add(stPortal)
            Next

            dtPortals = Nothing

            Return True

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds glistControllerTypes from glistControllerNames entries of the form number|name;
    ''' entries without a bar are skipped. Because of On Error Resume Next, a failing conversion
    ''' does not stop the loop.
    ''' </summary>
    Friend Sub subReadControllerTypes()
        On Error Resume Next
        glistControllerTypes.Clear()
        Dim strTokens() As String

        For Each strName As String In glistControllerNames
            strTokens = Nothing
            strTokens = Split(strName, "|")
            If strTokens.Count > 1 Then
                Dim stControlerType As New stControllerType
                stControlerType.RedBr = CInt(strTokens(0))
                stControlerType.Name = CStr(strTokens(1))
                ' Only RedBr 1 gets its limits filled in; any other number is still added, with
                ' its limit fields left at their defaults.
                Select Case stControlerType.RedBr
                    Case 1
                        '1 = IP Controler
                        stControlerType.Readers = 2
                        stControlerType.Doors = 2
                        stControlerType.FI = 2
                        stControlerType.FO = 2
                        stControlerType.PCode = 10
                        ' Ratio and RatioVal are parallel lists of five entries, so entry i of one
                        ' goes with entry i of the other, e.g. "4000/24000" with 15.
                        Dim Ratio As List(Of String) = New List(Of String) From {"1000/30000", "4000/24000", "8000/16000", "12000/8000", "15000/2500"}
                        Dim RatioVal As List(Of Integer) = New List(Of Integer) From {3, 15, 31, 46, 58}
                        stControlerType.Ratio = Ratio
                        stControlerType.RatioVal = RatioVal
                        stControlerType.TZ = 24
                        stControlerType.Holidays = 32
                        stControlerType.RangedHolidays = 16
                End Select
                glistControllerTypes.Add(stControlerType)
            End If
        Next

    End Sub

    Friend Function fnReadControllers() As Boolean

        Try

            If fnSetdaControllers() = False Then
                Return False
            End If

            ' The retry counter shrinks as controllers are added, e.g. 9 rows gives CInt(300 / 10)
            ' + 3 = 33.
            gintEWSRetryCounter = CInt(300 / (gdtControlers.Rows.Count + 1)) + 3

            For Each dr As DataRow In gdtControlers.Rows
                ' arrAdresa is computed first because arrACK and arrEventPoolBytes are both
                ' derived from it.
                dr("arrAdresa") = fnCalAddress(dr("Serial").ToString)
                dr("arrACK") = fnACKStr(dr("arrAdresa"))
                dr("arrEventPoolBytes") = fnCalPoolStr(dr("arrAdresa")).ToArray

                ' gintPortal is set just before FindIndex so the search runs for this row's
                ' Portal; if nothing matches, PortalName and Network keep their previous values.
                gintPortal = dr("Portal")
                Dim i As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                If i >= 0 Then
                    dr("PortalName") = glistPortals(i).Name
                    dr("Network") = (glistPortals(i)).Network
                End If
                dr("PoolNow") = CBool(dr("Pool"))

                ' TZ holds 24 groups of four comma-separated tokens (name, HH:mm, HH:mm, integer);
                ' group j uses tokens 4j-4 to 4j-1, so j = 2 reads tokens 4 to 7.
                Dim strTokens() As String = dr("TZ").ToString.Split(",")
                For j As Integer = 1 To 24
                    ' A missing token or a bad time sets only that slot to its defaults (name "TZ
                    ' j", 00:00 to 23:59, 255), leaving the other slots as parsed.
                    Try
                        dr("TZName" + j.ToString) = strTokens((j * 4) - 4)
                        dr("TZPocetok" + j.ToString) = Date.ParseExact(strTokens((j * 4) - 3), "HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                        dr("TZKraj" + j.ToString) = Date.ParseExact(strTokens((j * 4) - 2), "HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                        dr("TZWD" + j.ToString) = CInt(strTokens((j * 4) - 1))
                    Catch
                        dr("TZName" + j.ToString) = "TZ " + j.ToString
                        dr("TZPocetok" + j.ToString) = "00:00"
                        dr("TZKraj" + j.ToString) = "23:59"
                        dr("TZWD" + j.ToString) = 255
                    End Try
                Next

                ' Conected starts one above gintEWSRetryCounter.
                dr("Conected") = gintEWSRetryCounter + 1
                ' The image name follows the controller type, e.g. Type 1 gives "Controler1".
                dr("Image") = "Controler" + dr("Type").ToString()
            Next
            Return True

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            Return False
        End Try
    End Function
End Module
