Imports QuaviDex.modFunkcii
Imports QuaviDex.modVarijabli
Imports QuaviDex.modReports
Imports System.IO.Ports
Imports System.Text
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Net.Sockets
Imports System.Reflection

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


#Region "WORKGROUP"

    ''' <summary>
    ''' Handles a workgroup add request. It reads the length-prefixed serialized row that follows
    ''' the two command bytes and rejects it when it cannot be rebuilt, has no Name, or repeats an
    ''' existing Name; otherwise it adds, saves, logs and broadcasts the row. The result is 1 on
    ''' success, 252 for a duplicate name and 254 for an unusable row. It is 253 when the re-read or
    ''' serialization finds nothing, or on any exception.
    ''' </summary>
    Public Function fnWorkgroupAdd(ByRef arrData() As Byte) As Byte
        Try

            ' The payload length is a little-endian 16-bit value in bytes 2 and 3. For example,
            ' bytes &H10 and &H01 give 16 + 256 = 272, so 272 bytes are copied starting at offset
            ' 4.
            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            ' ConstrainedCopy throws when the buffer holds fewer than 4 + intLen bytes, and the
            ' Catch turns that into 253.
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            ' gdtWorkgroups is passed so the row is rebuilt against that table's columns. A
            ' Nothing result is answered with 254.
            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtWorkgroups)
            If Not IsNothing(drNewRow) Then
                If Not IsDBNull(drNewRow("Name")) Then
                    ' Single quotes are doubled so the name is a valid literal inside the filter
                    ' expression; for example, O'Neil becomes 'O''Neil'. Any existing match yields
                    ' 252.
                    Dim drFind As DataRow = gdtWorkgroups.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "'").FirstOrDefault
                    If IsNothing(drFind) Then
                        gdtWorkgroups.Rows.Add(drNewRow)
                        Dim strName As String = drNewRow("Name").ToString()
                        ' Saving comes before the event log and the broadcast, so those steps run
                        ' only after subDatabaseUpdate returns.
                        Call subDatabaseUpdate(gdtWorkgroups, gaccdaWorkgroups, gsqldaWorkgroups)
                        ' The row is looked up again by the name captured before saving. The RedBr
                        ' from this lookup is what the event log records and what gets broadcast.
                        drFind = gdtWorkgroups.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault
                        If Not IsNothing(drFind) Then
                            Call subWriteSistemEvent(drFind("RedBr"), 80001, glistClients(intClientNowLoop).Operrator, drFind("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                            'pri 130,1 možno e da se generira arrMessageForClient, a ako ima lista od ona što clients ne go znaat tekovno kreiranoto
                            With glistMessageForClient
                                .Clear()
                                ' Broadcast layout: byte 200, action 1, the bytes of
                                ' gintClientWhoSentCommand_Operator from BitConverter, then the
                                ' low and high length bytes and the freshly serialized row.
                                .Add(200) : .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim arrDataRowBytes2() As Byte = fnSerializeAndCompressDATAROW(drFind)
                                If Not IsNothing(arrDataRowBytes2) Then
                                    ' Splitting the count into low and high bytes mirrors the
                                    ' request header read at the top. For example, a 300-byte row
                                    ' is written as 44 and 1.
                                    .Add(arrDataRowBytes2.Count() And &HFF)
                                    .Add((arrDataRowBytes2.Count() >> 8) And &HFF)
                                    .AddRange(arrDataRowBytes2)
                                    ' glistMessageForClient is shared state, so it is cleared and
                                    ' fully rebuilt right before subSendEventToAllClients uses it.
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
                        'ima redica so ist name
                        Return 252
                    End If
                Else
                    'nedozvolena vrednost vo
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
    ''' Handles a workgroup edit request that carries the same length-prefixed row as add, and finds
    ''' the target by the RedBr inside the payload. It returns 2 on success, 252 when another row
    ''' already uses the new name, and 255 when RedBr is not in the table. It returns 254 for an
    ''' unusable row and 253 on an exception.
    ''' </summary>
    Public Function fnWorkgroupEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtWorkgroups)
            If Not IsNothing(drNewRow) Then

                Dim intCurrentID As Integer = drNewRow("RedBr")
                ' The RedBr <> condition excludes the row being edited, so keeping its own name is
                ' allowed while taking another row's name is refused with 252. A DBNull name skips
                ' this check.
                If Not IsDBNull(drNewRow("Name")) AndAlso Not IsNothing(gdtWorkgroups.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intCurrentID.ToString()).FirstOrDefault) Then
                    Return 252
                End If
                ' Rows.Find searches by the table's primary key and throws when the table has
                ' none, which the Catch reports as 253.
                Dim drTarget As DataRow = gdtWorkgroups.Rows.Find(intCurrentID)
                If Not IsNothing(drTarget) Then
                    ' The name is read before the changes are applied, so the event log records
                    ' the name the row had before this edit.
                    Dim strName As String = drTarget("Name").ToString()
                    ' drTarget and drNewRow are handed over here, before subDatabaseUpdate saves
                    ' the table.
                    Call fnHasChangesInDATAROW_GetChanges(drTarget, drNewRow)
                    Call subDatabaseUpdate(gdtWorkgroups, gaccdaWorkgroups, gsqldaWorkgroups)
                    Call subWriteSistemEvent(drTarget("RedBr"), 80002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(200) : .Add(2)
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' Unlike add, the broadcast forwards the client's original length bytes
                        ' and payload unchanged instead of serializing the saved row again.
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arrDataRowBytes)
                        Call subSendEventToAllClients()
                        Return 2
                    End With
                Else
                    'ne go ima vo bazata
                    Return 255
                End If
            Else
                'nedozvolena vrednost vo
                Return 254
            End If

        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' Handles a workgroup delete request whose payload is a four-byte row id. It returns 3 on
    ''' success, 255 when the id is not found, 249 when any user still references the workgroup, and
    ''' 253 on an exception.
    ''' </summary>
    Public Function fnWorkgroupDelete(ByRef arrData() As Byte) As Byte
        Try

            Dim intID As Integer
            ' The id is built little-endian from bytes 2 to 5. Bytes 05 00 00 00 give 5, and 00 01
            ' 00 00 give 256.
            For i = 0 To 3
                intID += (CInt(arrData(2 + i)) << (i * 8))
            Next

            Dim drFind As DataRow = gdtWorkgroups.Rows.Find(intID)
            If Not IsNothing(drFind) Then
                ' A workgroup that any row of gdtUsers still points to through its Workgroup
                ' column is kept and answered with 249.
                If IsNothing(gdtUsers.Select("Workgroup = " & intID.ToString()).FirstOrDefault) Then
                    ' The name is captured before Delete, because a deleted DataRow's current
                    ' values can no longer be read.
                    Dim strName As String = drFind("Name").ToString()
                    drFind.Delete()
                    Call subDatabaseUpdate(gdtWorkgroups, gaccdaWorkgroups, gsqldaWorkgroups)
                    Call subWriteSistemEvent(intID, 80003, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        'ova sto go pratam nazad mira deka ima problem vo delete ako ne porace ista smena po redosled bajti ke mu se obrakja kako so add/edit
                        .Add(200) : .Add(3)
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' The four original id bytes are echoed, so clients receive the id in the
                        ' same byte order as the request.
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

#End Region

    ''' <summary>
    ''' Dispatches an operator command on its action byte, garrCommandFromClient(1): 1 is add, 2 is
    ''' edit and 3 is delete. Each handler's success code equals the action number, so any other
    ''' result is sent back to the requesting client through subSendErrorMessageToClient with
    ''' category 130. Action bytes other than 1 to 3 are ignored.
    ''' </summary>
    Public Sub subObrabotiOperator()
        Try
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnOperatorAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then Call subSendErrorMessageToClient(intClientNowLoop, 130, byteServerresponse)
                Case 2
                    byteServerresponse = fnOperatorEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then Call subSendErrorMessageToClient(intClientNowLoop, 130, byteServerresponse)
                Case 3
                    byteServerresponse = fnOperatorDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then Call subSendErrorMessageToClient(intClientNowLoop, 130, byteServerresponse)
            End Select
        Catch ex As Exception
            ' Exceptions are written to the log rather than rethrown, so the caller continues with
            ' its next command.
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

#Region "OPERATOR"

    ''' <summary>
    ''' Follows the same flow as workgroup add, but on gdtOperators. It returns 1 on success, 252
    ''' for a duplicate name, 254 for an unusable or nameless row, and 253 for lookup or
    ''' serialization failures or exceptions.
    ''' </summary>
    Public Function fnOperatorAdd(ByRef arrData() As Byte) As Byte
        Try

            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtOperators)
            If Not IsNothing(drNewRow) Then
                If Not IsDBNull(drNewRow("Name")) Then
                    Dim drFind As DataRow = gdtOperators.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "'").FirstOrDefault
                    If IsNothing(drFind) Then
                        gdtOperators.Rows.Add(drNewRow)
                        Dim strName As String = drNewRow("Name").ToString()
                        Call subDatabaseUpdate(gdtOperators, gaccdaOperators, gsqldaOperators)
                        ' The row is re-read by name after saving, so the logged and broadcast row
                        ' reflects the saved state, including its RedBr.
                        drFind = gdtOperators.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault
                        If Not IsNothing(drFind) Then
                            Call subWriteSistemEvent(drFind("RedBr"), 70001, glistClients(intClientNowLoop).Operrator, drFind("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                            'pri 130,1 možno e da se generira arrMessageForClient, a ako ima lista od ona što clients ne go znaat tekovno kreiranoto
                            With glistMessageForClient
                                .Clear()
                                ' The broadcast header uses 130 followed by the action, the same
                                ' category the dispatcher uses for operator errors.
                                .Add(130) : .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim arrDataRowBytes2() As Byte = fnSerializeAndCompressDATAROW(drFind)
                                If Not IsNothing(arrDataRowBytes2) Then
                                    .Add(arrDataRowBytes2.Count() And &HFF)
                                    .Add((arrDataRowBytes2.Count() >> 8) And &HFF)
                                    .AddRange(arrDataRowBytes2)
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
                        'ima redica so ist name
                        Return 252
                    End If
                Else
                    'nedozvolena vrednost vo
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
    ''' Operator edit mirrors workgroup edit. A duplicate name on another row gives 252, a missing
    ''' RedBr gives 255, an unusable row gives 254, an exception gives 253, and success gives 2.
    ''' </summary>
    Public Function fnOperatorEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtOperators)
            If Not IsNothing(drNewRow) Then

                Dim intCurrentID As Integer = drNewRow("RedBr")
                If Not IsDBNull(drNewRow("Name")) AndAlso Not IsNothing(gdtOperators.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intCurrentID.ToString()).FirstOrDefault) Then
                    Return 252
                End If
                Dim drTarget As DataRow = gdtOperators.Rows.Find(intCurrentID)
                If Not IsNothing(drTarget) Then
                    Dim strName As String = drTarget("Name").ToString()
                    Call fnHasChangesInDATAROW_GetChanges(drTarget, drNewRow)
                    Call subDatabaseUpdate(gdtOperators, gaccdaOperators, gsqldaOperators)
                    ' strName holds the pre-edit name, so event 70002 records what the operator
                    ' was called before the change.
                    Call subWriteSistemEvent(drTarget("RedBr"), 70002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(130) : .Add(2)
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' The request's own length bytes and payload are forwarded, so clients
                        ' receive exactly what the editing client sent.
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arrDataRowBytes)
                        Call subSendEventToAllClients()
                        Return 2
                    End With
                Else
                    'ne go ima vo bazata
                    Return 255
                End If
            Else
                'nedozvolena vrednost vo
                Return 254
            End If

        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' Operator delete takes a four-byte little-endian id. It returns 3 on success, 255 when the id
    ''' is unknown, 249 for ids of 1 or below, and 253 on an exception.
    ''' </summary>
    Public Function fnOperatorDelete(ByRef arrData() As Byte) As Byte
        Try

            Dim intID As Integer
            For i = 0 To 3
                intID += (CInt(arrData(2 + i)) << (i * 8))
            Next

            Dim drFind As DataRow = gdtOperators.Rows.Find(intID)
            If Not IsNothing(drFind) Then
                ' Ids of 1 and below are never deleted here; for example, id 1 is found but still
                ' answered with 249.
                If intID > 1 Then
                    Dim strName As String = drFind("Name").ToString()
                    drFind.Delete()
                    Call subDatabaseUpdate(gdtOperators, gaccdaOperators, gsqldaOperators)
                    ' The id and the captured name are logged, because drFind has been deleted and
                    ' can no longer be read.
                    Call subWriteSistemEvent(intID, 70003, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        'ova sto go pratam nazad mira deka ima problem vo delete ako ne porace ista smena po redosled bajti ke mu se obrakja kako so add/edit
                        .Add(130) : .Add(3)
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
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

#End Region

    ''' <summary>
    ''' Dispatches department commands on action bytes 1 to 3 to add, edit and delete. Every result
    ''' that differs from the action number is reported to the requesting client with category 120.
    ''' </summary>
    Public Sub subObrabotiDepartment()
        Try
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnDepartmentAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then Call subSendErrorMessageToClient(intClientNowLoop, 120, byteServerresponse)
                Case 2
                    byteServerresponse = fnDepartmentEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then Call subSendErrorMessageToClient(intClientNowLoop, 120, byteServerresponse)
                Case 3
                    byteServerresponse = fnDepartmentDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then Call subSendErrorMessageToClient(intClientNowLoop, 120, byteServerresponse)
            End Select
        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

#Region "DEPARTMENT"

    ''' <summary>
    ''' Department add follows the same validation, save, re-read and broadcast steps as the other
    ''' add handlers. It works on gdtDepartments, uses 120 as the broadcast header and 65001 as the
    ''' event code.
    ''' </summary>
    Public Function fnDepartmentAdd(ByRef arrData() As Byte) As Byte
        Try

            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtDepartments)
            If Not IsNothing(drNewRow) Then
                If Not IsDBNull(drNewRow("Name")) Then
                    Dim drFind As DataRow = gdtDepartments.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "'").FirstOrDefault
                    If IsNothing(drFind) Then
                        gdtDepartments.Rows.Add(drNewRow)
                        Dim strName As String = drNewRow("Name").ToString()
                        Call subDatabaseUpdate(gdtDepartments, gaccdaDepartment, gsqldaDepartment)
                        ' The lookup uses the name captured before saving, with quotes doubled for
                        ' the filter.
                        drFind = gdtDepartments.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault
                        If Not IsNothing(drFind) Then
                            Call subWriteSistemEvent(drFind("RedBr"), 65001, glistClients(intClientNowLoop).Operrator, drFind("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                            'pri 130,1 možno e da se generira arrMessageForClient, a ako ima lista od ona što clients ne go znaat tekovno kreiranoto
                            With glistMessageForClient
                                .Clear()
                                .Add(120) : .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim arrDataRowBytes2() As Byte = fnSerializeAndCompressDATAROW(drFind)
                                If Not IsNothing(arrDataRowBytes2) Then
                                    .Add(arrDataRowBytes2.Count() And &HFF)
                                    .Add((arrDataRowBytes2.Count() >> 8) And &HFF)
                                    .AddRange(arrDataRowBytes2)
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
                        'ima redica so ist name
                        Return 252
                    End If
                Else
                    'nedozvolena vrednost vo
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
    ''' Department edit differs from the other edits in two ways. A DBNull name is refused with 254
    ''' up front, and only the Name column is copied to the stored row.
    ''' </summary>
    Public Function fnDepartmentEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim intLen As Integer = arrData(2) + (CInt(arrData(3)) << 8)
            Dim arrDataRowBytes(intLen - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrDataRowBytes, 0, intLen)

            Dim drNewRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRowBytes, gdtDepartments)
            If Not IsNothing(drNewRow) Then

                Dim intCurrentID As Integer = drNewRow("RedBr")
                If Not IsDBNull(drNewRow("Name")) Then
                    ' The check ignores the row with the same RedBr, so renaming a department to
                    ' its current name is accepted.
                    If Not IsNothing(gdtDepartments.Select("Name = '" & drNewRow("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intCurrentID.ToString()).FirstOrDefault) Then
                        Return 252
                    End If
                    Dim drTarget As DataRow = gdtDepartments.Rows.Find(intCurrentID)
                    If Not IsNothing(drTarget) Then
                        Dim strName As String = drTarget("Name").ToString()
                        ' Only Name is written; any other column in the received row is not
                        ' applied to the stored department.
                        drTarget("Name") = drNewRow("Name")
                        Call subDatabaseUpdate(gdtDepartments, gaccdaDepartment, gsqldaDepartment)
                        Call subWriteSistemEvent(drTarget("RedBr"), 65002, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                        With glistMessageForClient
                            .Clear()
                            .Add(120) : .Add(2)
                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            ' The broadcast still carries the whole received payload, even though
                            ' only its Name was stored.
                            .Add(arrData(2))
                            .Add(arrData(3))
                            .AddRange(arrDataRowBytes)
                            Call subSendEventToAllClients()
                            Return 2
                        End With
                    Else
                        Return 255
                    End If
                Else
                    'nedozvolena vrednost vo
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
    ''' Department delete takes a four-byte id. It returns 3 on success, 255 for an unknown id, 249
    ''' when the id is 1 or below or any user still references it, and 253 on an exception.
    ''' </summary>
    Public Function fnDepartmentDelete(ByRef arrData() As Byte) As Byte
        Try

            Dim intID As Integer
            For i = 0 To 3
                intID += (CInt(arrData(2 + i)) << (i * 8))
            Next

            Dim drFind As DataRow = gdtDepartments.Rows.Find(intID)
            If Not IsNothing(drFind) Then
                ' AndAlso skips the gdtUsers lookup for ids of 1 and below. Both the id rule and
                ' the reference rule lead to the same 249.
                If intID > 1 AndAlso IsNothing(gdtUsers.Select("Department = " & intID.ToString()).FirstOrDefault) Then
                    Dim strName As String = drFind("Name").ToString()
                    drFind.Delete()
                    Call subDatabaseUpdate(gdtDepartments, gaccdaDepartment, gsqldaDepartment)
                    Call subWriteSistemEvent(intID, 65003, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        'ova sto go pratam nazad mira deka ima problem vo delete ako ne porace ista smena po redosled bajti ke mu se obrakja kako so add/edit
                        .Add(120) : .Add(3)
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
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

#End Region

    ''' <summary>
    ''' Dispatches site commands on the action byte. Actions 1 to 3 go to the add, edit and delete
    ''' handlers with error category 50, and 90 resends fire status to all clients. Actions 91 and
    ''' 92 let an operator switch a site's fire state on or off by hand.
    ''' </summary>
    Public Sub subObrabotiSite()
        Try
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnSiteAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then Call subSendErrorMessageToClient(intClientNowLoop, 50, byteServerresponse)
                Case 2
                    byteServerresponse = fnSiteEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then Call subSendErrorMessageToClient(intClientNowLoop, 50, byteServerresponse)
                Case 3
                    byteServerresponse = fnSiteDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then Call subSendErrorMessageToClient(intClientNowLoop, 50, byteServerresponse)

                Case 90
                    ' Action 90 only resends the current status and changes no site row.
                    Call subSendSitesFireStatusToClients()

                Case 92 'odstrani FIRE na rucno od operator
                    ' The site id is read with BitConverter.ToInt32 at offset 2, the same four
                    ' bytes the delete handlers assemble by hand. An unknown id does nothing and
                    ' sends no error reply.
                    Dim drFind As DataRow = gdtSites.Rows.Find(BitConverter.ToInt32(garrCommandFromClient, 2))
                    If Not IsNothing(drFind) Then
                        ' Marks the site as cleared by an operator. It then calls
                        ' subResetGlobalFire with Diagnostic_Cause.FireON, sends the new fire
                        ' status to clients and logs event 50005.
                        drFind("FireState") = Site_FireState.FireOFFByOperator
                        Call subResetGlobalFire(BitConverter.ToInt32(garrCommandFromClient, 2), Diagnostic_Cause.FireON)
                        Call subSendSitesFireStatusToClients()
                        Call subWriteSistemEvent(drFind("RedBr"), 50005, glistClients(intClientNowLoop).Operrator, drFind("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                    End If

                Case 91 'vkluci FIRE na rucno od operator
                    ' Mirrors action 92: it sets FireONByOperator, passes
                    ' Diagnostic_Cause.FireOFF, broadcasts the status and logs 50004. It also
                    ' prints a fire report for the site.
                    Dim drFind As DataRow = gdtSites.Rows.Find(BitConverter.ToInt32(garrCommandFromClient, 2))
                    If Not IsNothing(drFind) Then
                        drFind("FireState") = Site_FireState.FireONByOperator
                        Call subResetGlobalFire(BitConverter.ToInt32(garrCommandFromClient, 2), Diagnostic_Cause.FireOFF)
                        Call subSendSitesFireStatusToClients()
                        Call subWriteSistemEvent(drFind("RedBr"), 50004, glistClients(intClientNowLoop).Operrator, drFind("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                        ' Printing comes last, after the state change has been broadcast and
                        ' logged.
                        Call subFireReportPrint(drFind)
                    End If

            End Select
        Catch ex As Exception
            Call subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub


End Class
