' Handles client commands that add, edit or delete sites, edit inputs, outputs and doors, and
' trigger door and output actions. It reads garrCommandFromClient and shares the global
' DataTables, glistMessageForClient and intClientNowLoop with the rest of the form. The add and
' edit paths take a length-prefixed serialized DataRow from byte 4 onward and check it against its
' table. They write it, call subDatabaseUpdate, log a system event, then build the broadcast in
' glistMessageForClient before calling subSendEventToAllClients. The fn functions return a status
' byte whose success value equals the broadcast's action byte, and the dispatchers forward any
' other value to subSendErrorMessageToClient.
Imports System.IO.Ports
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 on success, 252 if another site already has the name, 254 if the row or its Name
    ''' is null, and 253 on an exception or a failed re-serialization.
    ''' </summary>
    Public Function fnSiteAdd(ByRef arrData() As Byte) As Byte
        Try
            ' Payload length is little-endian in bytes 2 and 3, so 0x10, 0x01 gives 16 + 256 = 272
            ' bytes copied from index 4. A length larger than the bytes present makes
            ' ConstrainedCopy throw, which ends in 253.
            Dim intLength As Integer = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            Dim arr(intLength - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arr, 0, intLength)

            Dim drSite As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtSites)

            If Not IsNothing(drSite) Then
                If Not IsDBNull(drSite("Name")) Then

                    ' Names must be unique among sites. Single quotes are doubled for the Select
                    ' filter, so O'Hara becomes 'O''Hara'.
                    Dim drCheck As DataRow = gdtSites.Select("Name = '" & drSite("Name").ToString.Replace("'", "''") & "'").FirstOrDefault

                    If IsNothing(drCheck) Then
                        gdtSites.Rows.Add(drSite)
                        ' The name is saved before the update so the row can be found again in
                        ' gdtSites afterwards. The RedBr of that re-read row goes into event
                        ' 50001.
                        Dim strName As String = drSite("Name").ToString
                        Call subDatabaseUpdate(gdtSites, gaccdaSites, gsqldaSites)
                        drSite = gdtSites.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault
                        Call subWriteSistemEvent(drSite("RedBr"), 50001, glistClients(intClientNowLoop).Operrator, drSite("Name").ToString, glistClients(intClientNowLoop).OperatorName)

                        If Not IsNothing(drSite) Then
                            ' FireState is set after subDatabaseUpdate, so it reaches the
                            ' broadcast row sent to clients.
                            drSite("FireState") = Site_FireState.FireStateUnknown
                            With glistMessageForClient
                                .Clear()
                                .Add(50)
                                .Add(1)

                                ' Broadcast layout is 50, 1, the 4-byte operator id in the
                                ' machine's byte order, a 2-byte little-endian length, then the
                                ' serialized row.
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                                Dim arrTemp() As Byte = fnSerializeAndCompressDATAROW(drSite)

                                If Not IsNothing(arrTemp) Then

                                    ' The length is split low byte first, matching how incoming
                                    ' lengths are read. 300 bytes becomes 0x2C, 0x01.
                                    .Add(CByte(arrTemp.Count And &HFF))
                                    .Add(CByte((arrTemp.Count >> 8) And &HFF))

                                    .AddRange(arrTemp)
                                    Call subSendEventToAllClients()
                                    Return 1
                                Else
                                    Return 253
                                End If
                            End With
                        Else
                            Return 253
                        End If
                    Else
                        Return 252
                    End If
                Else
                    Return 254
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' Returns 2 on success, 252 if a different RedBr already uses the name, 255 if no row has this
    ''' RedBr, 254 if deserialization gave nothing, and 253 on an exception.
    ''' </summary>
    Public Function fnSiteEdit(ByRef arrData() As Byte) As Byte
        Try

            Dim intLength As Integer = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            Dim arr(intLength - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arr, 0, intLength)

            Dim drSite As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtSites)

            If Not IsNothing(drSite) Then

                Dim intRedBr As Integer = drSite("RedBr")

                If Not IsDBNull(drSite("Name")) Then
                    ' The check excludes rows with the same RedBr, so saving a site under its own
                    ' current name is allowed.
                    If Not IsNothing(gdtSites.Select("Name = '" & drSite("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then
                        Return 252
                    End If
                End If

                ' Rows.Find searches the table's primary key with the RedBr carried in the
                ' incoming row.
                Dim drEdit As DataRow = gdtSites.Rows.Find(intRedBr)

                If Not IsNothing(drEdit) Then

                    ' The old name is captured before the merge, so event 50002 records the name
                    ' the site had before the edit.
                    Dim strName As String = drEdit("Name").ToString
                    ' The incoming row's values are applied to the stored row through this call,
                    ' and its return value is not used here.
                    Call fnHasChangesInDATAROW_GetChanges(drEdit, drSite)

                    Call subDatabaseUpdate(gdtSites, gaccdaSites, gsqldaSites)

                    Call subWriteSistemEvent(drEdit("RedBr"), 50002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(50)
                        .Add(2)

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' Clients receive the original length bytes and payload exactly as the
                        ' sender sent them, not a re-serialization of the stored row.
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arr)
                        Call subSendEventToAllClients()
                        Return 2
                    End With
                Else
                    Return 255
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Message is 50, 90, the 4-byte row count, then 4 bytes of RedBr and 1 byte of FireState per
    ''' site. For 3 sites that is 2 + 4 + 15 = 21 bytes. Errors are logged and nothing is sent.
    ''' </summary>
    Private Sub subSendSitesFireStatusToClients()
        Try
            With glistMessageForClient
                .Clear()
                .Add(50)
                .Add(90)

                .AddRange(BitConverter.GetBytes(gdtSites.Rows.Count))

                For Each dr As DataRow In gdtSites.Rows
                    .AddRange(BitConverter.GetBytes(CInt(dr("RedBr"))))

                    .Add(CByte(dr("FireState")))
                Next

                Call subSendEventToAllClients()
            End With
        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 3 on success, 249 if any controller still references the site, 255 if the site is
    ''' not found, and 253 on an exception.
    ''' </summary>
    Public Function fnSiteDelete(ByRef arrData() As Byte) As Byte
        Try
            Dim intDRRedBr As Integer = 0
            ' RedBr is four little-endian bytes at offsets 2 to 5. For example 0x05, 0x01, 0, 0
            ' gives 5 + 256 = 261.
            For i = 0 To 3
                intDRRedBr = intDRRedBr + (CInt(arrData(i + 2)) << (i * 8))
            Next

            Dim drEdit As DataRow = gdtSites.Rows.Find(intDRRedBr)
            If Not IsNothing(drEdit) Then
                ' A site referenced by a controller's Site column is refused, so controllers are
                ' never left pointing at a removed site.
                Dim drCheck As DataRow = gdtControlers.Select("Site = " & intDRRedBr.ToString).FirstOrDefault
                If IsNothing(drCheck) Then
                    ' The name is read before Delete because a deleted DataRow's current values
                    ' can no longer be read.
                    Dim strName As String = drEdit("Name").ToString
                    drEdit.Delete()

                    Call subDatabaseUpdate(gdtSites, gaccdaSites, gsqldaSites)
                    Call subWriteSistemEvent(intDRRedBr, 50003, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(50)
                        .Add(3)

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' Clients get the same four id bytes the request carried.
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .Add(arrData(4))
                        .Add(arrData(5))
                        Call subSendEventToAllClients()
                        Return 3
                    End With
                Else
                    Return 249
                End If
            Else
                Return 255
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Dispatches output commands on byte 1. Editing goes through fnOutputEdit, and any result
    ''' other than 2 is reported to the sender with group 6. The action cases broadcast a notice
    ''' only while clients exist, but the action itself runs regardless.
    ''' </summary>
    Public Sub subObrabotiOutput()
        Try

            Select Case garrCommandFromClient(1)
                Case 2  'editing of output

                    byteServerresponse = fnOutputEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        Call subSendErrorMessageToClient(intClientNowLoop, 6, byteServerresponse)
                    End If
                Case 15 'aktivacija

                    ' Notices are 0xFE, an event code, the operator id, the 4-byte output id taken
                    ' from bytes 2 to 5 of the command, and two zero bytes.
                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(110)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()

                        End With
                    End If

                    ' The output id is read with BitConverter.ToInt32 at offset 2, the same bytes
                    ' fnSiteDelete assembles by hand.
                    Call subFOActivate(BitConverter.ToInt32(garrCommandFromClient, 2), True)
                Case 16

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(112)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()

                        End With
                    End If

                    ' Case 16 sends notice 112 and enables the output. Case 17 below sends 111 and
                    ' disables it.
                    Call subFOEnable(BitConverter.ToInt32(garrCommandFromClient, 2))
                Case 17

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(111)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()

                        End With
                    End If

                    Call subFODisable(BitConverter.ToInt32(garrCommandFromClient, 2))

             ' FO ON and FO OFF send notices 131 and 132 before calling their handlers with True.
             Case 102 'FO ON

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(131)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()

                        End With
                    End If


                    Call subFOON(BitConverter.ToInt32(garrCommandFromClient, 2), True)


                Case 103 'FO OFF

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(132)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)


                            Call subSendEventToAllClients()
                        End With
                    End If

                    Call subFOOFF(BitConverter.ToInt32(garrCommandFromClient, 2), True)
            End Select

        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same return codes as fnSiteEdit, with broadcast group 6 and system event 48002.
    ''' </summary>
    Public Function fnOutputEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim blEditEWS As Boolean = False
            Dim intLength As Integer = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            Dim arr(intLength - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arr, 0, intLength)

            Dim drOutput As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtFO)

            If Not IsNothing(drOutput) Then

                Dim intRedBr As Integer = drOutput("RedBr")

                If Not IsDBNull(drOutput("Name")) Then
                    If Not IsNothing(gdtFO.Select("Name = '" & drOutput("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then
                        Return 252
                    End If
                End If

                Dim drEdit As DataRow = gdtFO.Rows.Find(intRedBr)
                If Not IsNothing(drEdit) Then
                    Dim strName As String = drEdit("Name").ToString
                    ' A DBNull value in the incoming row means leave the field unchanged, so a
                    ' column cannot be cleared to null through this path. RedBr is never
                    ' overwritten.
                    For Each dc As DataColumn In gdtFO.Columns
                        Dim strColumnName As String = dc.ColumnName
                        If Not IsDBNull(drOutput(strColumnName)) AndAlso strColumnName <> "RedBr" Then
                            drEdit(strColumnName) = drOutput(strColumnName)
                            ' The flag is raised whenever a non-null incoming value comes for any
                            ' column other than Name or Controller, even if it equals the stored
                            ' value.
                            If strColumnName <> "Name" AndAlso strColumnName <> "Controller" Then blEditEWS = True

                        End If
                    Next

                    Call subDatabaseUpdate(gdtFO, gaccdaFO, gsqldaFO)

                    Call subWriteSistemEvent(drEdit("RedBr"), 48002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(6)
                        .Add(2)

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arr)
                        Call subSendEventToAllClients()
                        If blEditEWS Then
                            ' This runs after the broadcast, using the Controller value as it
                            ' stands after the merge.
                            Call subSetupEWS2FO(drEdit("Controller"))
                        End If
                        Return 2
                    End With
                Else
                    Return 255
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' Input editing is handled inline rather than by a fn function. Errors go straight to the
    ''' sender with group 5 and codes 252, 255 and 254, or 253 from the Catch. Success sends no
    ''' status.
    ''' </summary>
    Public Sub subObrabotiInput()
        Try

            Select Case garrCommandFromClient(1)
                Case 2  'editing of input
                    Dim blEditEWS As Boolean = False
                    ' The length and copy follow the same layout as the fn edit functions. The
                    ' bytes come from garrCommandFromClient directly.
                    Dim intLength As Integer = CInt(garrCommandFromClient(2)) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim arr(intLength - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arr, 0, intLength)

                    Dim drInput As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtFI)

                    If Not IsNothing(drInput) Then

                        Dim intRedBr As Integer = drInput("RedBr")

                        If Not IsDBNull(drInput("Name")) Then
                            If Not IsNothing(gdtFI.Select("Name = '" & drInput("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then
                                Call subSendErrorMessageToClient(intClientNowLoop, 5, 252)
                                ' Exit Sub skips the update, the event and the broadcast once the
                                ' name is found to be taken.
                                Exit Sub
                            End If
                        End If

                        Dim drEdit As DataRow = gdtFI.Rows.Find(intRedBr)

                        If Not IsNothing(drEdit) Then
                            Dim strName As String = drEdit("Name").ToString
                            For Each dc As DataColumn In gdtFI.Columns

                                Dim strColumnName As String = dc.ColumnName
                                ' Merge rule: non-null incoming columns overwrite the stored row,
                                ' except RedBr.
                                If Not IsDBNull(drInput(strColumnName)) AndAlso strColumnName <> "RedBr" Then

                                    drEdit(strColumnName) = drInput(strColumnName)
                                    If strColumnName <> "Name" AndAlso strColumnName <> "Controller" Then blEditEWS = True

                                End If
                            Next

                            Call subDatabaseUpdate(gdtFI, gaccdaFI, gsqldaFI)
                            ' Event 47002 is logged with the pre-edit name captured above.
                            Call subWriteSistemEvent(drEdit("RedBr"), 47002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                            With glistMessageForClient
                                .Clear()
                                ' Broadcast group 5 matches the error group used for inputs.
                                .Add(5)
                                .Add(2)

                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                .Add(garrCommandFromClient(2))
                                .Add(garrCommandFromClient(3))
                                .AddRange(arr)

                                Call subSendEventToAllClients()

                                If blEditEWS Then
                                    ' Called only when a column other than Name or Controller was
                                    ' supplied, after clients have been notified.
                                    Call subSetupEWS2FI(drEdit("Controller"))
                                End If
                            End With

                        Else
                            Call subSendErrorMessageToClient(intClientNowLoop, 5, 255)
                        End If
                    Else

                        Call subSendErrorMessageToClient(intClientNowLoop, 5, 254)
                    End If
            End Select


        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Call subSendErrorMessageToClient(intClientNowLoop, 5, 253)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches door commands on byte 1. Editing goes through fnDoorEdit and failures are
    ''' reported with group 3. Release, lock and unlock broadcast notices 107, 108 and 109 while
    ''' clients exist, then call their handlers with the door id from bytes 2 to 5.
    ''' </summary>
    Public Sub subObrabotiDoor()
        Try

            Select Case garrCommandFromClient(1)
                Case 2  'editing of door

                    byteServerresponse = fnDoorEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        Call subSendErrorMessageToClient(intClientNowLoop, 3, byteServerresponse)
                    End If
                Case 12 'releasing of door

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(107)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()
                        End With

                    End If

                    ' The handler runs even when no client is connected, because only the notice
                    ' depends on glistClients.
                    Call subReleaseDoor(BitConverter.ToInt32(garrCommandFromClient, 2), True)
                Case 13

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(108)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()
                        End With
                    End If

                    Call subLockDoor(BitConverter.ToInt32(garrCommandFromClient, 2), True)
                Case 14

                    If glistClients.Count > 0 Then
                        With glistMessageForClient
                            .Clear()
                            .Add(&HFE)
                            .Add(109)

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(BitConverter.ToInt32(garrCommandFromClient, 2)))

                            .Add(0)
                            .Add(0)

                            Call subSendEventToAllClients()
                        End With

                    End If

                    Call subUnlockDoor(BitConverter.ToInt32(garrCommandFromClient, 2), True)

            End Select

        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the site, output and input edits, there is no name-uniqueness check. It returns 2,
    ''' 255, 254 or 253 with the same meanings as fnOutputEdit.
    ''' </summary>
    Public Function fnDoorEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim blEditEWS As Boolean = False
            Dim intLength As Integer = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            Dim arr(intLength - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arr, 0, intLength)

            Dim drDoor As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtDoors)

            If Not IsNothing(drDoor) Then

                Dim intRedBr As Integer = drDoor("RedBr")

                Dim drEdit As DataRow = gdtDoors.Rows.Find(intRedBr)

                If Not IsNothing(drEdit) Then
                    Dim strName As String = drEdit("Name").ToString
                    For Each dc As DataColumn In gdtDoors.Columns

                        Dim strColumnName As String = dc.ColumnName
                        If Not IsDBNull(drDoor(strColumnName)) AndAlso strColumnName <> "RedBr" Then
                            drEdit(strColumnName) = drDoor(strColumnName)
                            ' Name, Type, Door, Controller and Camera are excluded, so only other
                            ' supplied columns cause subSetupEWS2Doors to run.
                            If strColumnName <> "Name" AndAlso strColumnName <> "Type" AndAlso strColumnName <> "Door" AndAlso strColumnName <> "Controller" AndAlso strColumnName <> "Camera" Then blEditEWS = True

                        End If
                    Next

                    Call subDatabaseUpdate(gdtDoors, gaccdaDoors, gsqldaDoors)
                    ' Event 45002 records the door's name from before the merge.
                    Call subWriteSistemEvent(drEdit("RedBr"), 45002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        ' Broadcast group 3 matches the error group subObrabotiDoor sends for
                        ' doors.
                        .Add(3)
                        .Add(2)

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arr)
                        Call subSendEventToAllClients()
                        If blEditEWS Then
                            Call subSetupEWS2Doors(drEdit("Controller"))
                        End If
                        Return 2
                    End With
                Else
                    Return 255
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function

End Class
