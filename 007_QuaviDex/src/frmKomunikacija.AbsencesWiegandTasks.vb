' Handles three kinds of client command that all read the shared buffer garrCommandFromClient,
' where byte 1 picks the sub-command: monthly all-day absences, edits to Wiegand entries, and
' insert, update, delete or run of scheduled tasks. Incoming rows or tables arrive as a two-byte
' length, low byte first, followed by compressed serialized data. Changes are written back through
' the data adapters and recorded with subWriteSistemEvent. Replies are built in
' glistMessageForClient and then sent either to the requesting client or to all clients. Failures
' in the Wiegand and task handlers are answered with subSendErrorMessageToClient and a code from
' 252 to 255.
Imports System.Text
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Reflection

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every absence row for one year and month, then either merges a table sent by the
    ''' client into it (sub-command 2) or sends the whole table back to the requester (sub-command
    ''' 23).
    ''' </summary>
    Friend Sub subObrabotiAllDayAbsences(ByVal intClient As Integer)
        Try
            Using dtTemp As New DataTable
                ' Bytes 2 to 5 hold the year as an Int32 and byte 6 holds the month; Format pads
                ' the month to two digits, so month 7 becomes "07".
                Dim intGod As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                Dim strGod As String = intGod.ToString
                Dim strMes As String = Format(garrCommandFromClient(6), "00").ToString
                Select Case gstrDBType
                    Case "Access"
                        ' Access keeps a separate file for each month, named by year, a space and
                        ' the padded month, so month 7 of year Y opens "Y 07.accdb" in
                        ' gstrDatabasePath.
                        Dim strConn As String = gstrDatabasePath & strGod & " " & strMes & ".accdb"
                        If Not File.Exists(strConn) Then
                            ' A missing month file is created by copying Nastani.accdb, so a new
                            ' month starts with the template's tables.
                            File.Copy(gstrDatabasePath & "Nastani.accdb", strConn)
                        End If
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strConn & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                        ' Unlike the SQL branch, no Godina/Mesec filter is passed here; the month
                        ' is chosen through the file selected above.
                        Call fnSetdaOdsastva("")
                        gaccdaOdsastva.Fill(dtTemp)
                    Case Else
                        ' Year and month come from numeric bytes, so the concatenated filter only
                        ' ever holds digits.
                        Call fnSetdaOdsastva("SELECT * FROM Odsastva WHERE Godina=" & strGod & " AND Mesec=" & strMes)
                        gsqldaOdsastva.Fill(dtTemp)
                End Select
                ' Keying on Korisnik lets Rows.Find below match incoming rows to stored ones, one
                ' row per Korisnik.
                dtTemp.PrimaryKey = New DataColumn() {dtTemp.Columns("Korisnik")}
                Select Case garrCommandFromClient(1)
                    Case 2
                        Dim bytNumOfRecs As Integer
                        ' Payload length is bytes 7 and 8, low byte first: 44 and 1 give 44 + 256
                        ' = 300 bytes, copied from index 9; a length that runs past the buffer
                        ' makes ConstrainedCopy throw, which the Catch only logs.
                        bytNumOfRecs = garrCommandFromClient(7) + (CInt(garrCommandFromClient(8)) << 8)
                        Dim bytRAWdata(bytNumOfRecs - 1) As Byte
                        Array.ConstrainedCopy(garrCommandFromClient, 9, bytRAWdata, 0, bytNumOfRecs)
                        Dim dtTemp2 As DataTable = fnDeSerializeAndDeCompressDATATABLE(bytRAWdata)
                        Dim drTemp As DataRow
                        Dim drTemp2 As DataRow
                        If IsNothing(dtTemp2) = False Then
                            ' The event text is month/year, for example "07/Y"; the operator comes
                            ' from glistClients(intClientNowLoop), not from intClient.
                            Call subWriteSistemEvent(0, 82002, glistClients(intClientNowLoop).Operrator, strMes & "/" & strGod, glistClients(intClientNowLoop).OperatorName)
                            For Each drTemp In dtTemp2.Rows
                                ' A Korisnik with no stored row is inserted by copying all its
                                ' column values into a new row of dtTemp.
                                drTemp2 = dtTemp.Rows.Find(CInt(drTemp("Korisnik")))
                                If IsNothing(drTemp2) Then
                                    Dim drNew As DataRow = dtTemp.NewRow
                                    drNew.ItemArray = drTemp.ItemArray
                                    dtTemp.Rows.Add(drNew)
                                Else
                                    ' An incoming RedBr of DBNull means merge the changed values
                                    ' into the stored row; any RedBr value instead deletes the
                                    ' stored row for that Korisnik.
                                    If IsDBNull(drTemp("RedBr")) Then
                                        Call fnHasChangesInDATAROW_GetChanges(drTemp2, drTemp)
                                    Else 'DELETE
                                        drTemp2.Delete()
                                    End If
                                End If
                            Next
                        End If
                        Select Case gstrDBType
                            Case "Access"
                                ' Deleted, modified and added rows are each sent in a separate
                                ' Update call, in that order, and the adapter reference is cleared
                                ' afterwards; this runs even when the received table could not be
                                ' read, in which case dtTemp holds no changes.
                                gaccdaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.Deleted))
                                gaccdaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                                gaccdaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.Added))
                                gaccdaOdsastva = Nothing

                            Case Else
                                gsqldaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.Deleted))
                                gsqldaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                                gsqldaOdsastva.Update(dtTemp.Select(Nothing, Nothing, DataViewRowState.Added))
                                gsqldaOdsastva = Nothing
                        End Select
                    Case 23
                        ' Reply layout: 203, 119, the five request bytes 2 to 6 (year and month)
                        ' echoed back, a two-byte length low byte first, then the serialized
                        ' table.
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(203)
                        glistMessageForClient.Add(119)
                        For i = 2 To 6
                            glistMessageForClient.Add(garrCommandFromClient(i))
                        Next
                        Dim arrSend As Byte()
                        arrSend = fnSerializeAndCompressDATATABLE(dtTemp)
                        Dim intREC As Integer = arrSend.Count
                        ' Only the low 16 bits of the size are sent: 300 bytes go out as 44 and 1.
                        glistMessageForClient.Add(intREC And &HFF)
                        glistMessageForClient.Add((intREC >> 8) And &HFF)

                        glistMessageForClient.AddRange(arrSend)
                        Call subSendEventToClient(intClient)

                End Select
            End Using
        Catch ex As Exception
            ' Exceptions in this handler are only logged; the client gets no error reply.
            Call subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only sub-command 2 is handled: it takes one Wiegand row from the client, stores its Data
    ''' value in the matching row of gdtWiegand and broadcasts the change.
    ''' </summary>
    Friend Sub subObrabotiWiegand(ByVal intClient As Integer)
        Try
            Select Case garrCommandFromClient(1)
                Case 2
                    Dim bytNumOfRecs As Integer
                    ' Length is bytes 2 and 3, low byte first; the row data starts at index 4.
                    bytNumOfRecs = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim bytRAWdata(bytNumOfRecs - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, bytRAWdata, 0, bytNumOfRecs)
                    ' The row is rebuilt against the gdtWiegand schema; Nothing means it could not
                    ' be read, and the client receives code 254.
                    Dim drWiegand As DataRow = fnDeSerializeAndDeCompressDATAROW(bytRAWdata, gdtWiegand)
                    If IsNothing(drWiegand) = False Then
                        ' The stored row is found by RedBr through a Select filter; no match also
                        ' gives code 254.
                        Dim drTempWiegand As DataRow = gdtWiegand.Select("RedBr = " & drWiegand("RedBr").ToString).FirstOrDefault
                        If IsNothing(drTempWiegand) = False Then
                            ' Only the Data column is copied, so other fields sent by the client
                            ' do not change the stored row.
                            drTempWiegand("Data") = drWiegand("Data")
                            Call subDatabaseUpdate(gdtWiegand, gaccdaWiegand, gsqldaWiegand)
                            Call subWriteSistemEvent(drTempWiegand("RedBr"), 49002, glistClients(intClientNowLoop).Operrator, drTempWiegand("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                            ' Broadcast layout: 220, 2, the bytes of
                            ' gintClientWhoSentCommand_Operator, a two-byte length low byte first,
                            ' then the row as the client sent it.
                            With glistMessageForClient
                                .Clear()
                                .Add(220)
                                .Add(2)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim bytTemp() As Byte = fnSerializeAndCompressDATAROW(drWiegand)
                                If Not IsNothing(bytTemp) Then
                                    .Add(bytTemp.Count And &HFF)
                                    .Add((bytTemp.Count >> 8) And &HFF)
                                    .AddRange(bytTemp)
                                    Call subSendEventToAllClients()
                                Else
                                    ' Code 253 is used when the row cannot be serialized and also
                                    ' for any exception in this handler.
                                    Call subSendErrorMessageToClient(intClient, 220, 253)
                                End If
                            End With
                        Else
                            Call subSendErrorMessageToClient(intClient, 220, 254)
                        End If
                    Else
                        Call subSendErrorMessageToClient(intClient, 220, 254)
                    End If
            End Select
        Catch ex As Exception
            Call subSendErrorMessageToClient(intClient, 220, 253)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts, updates or deletes one task row in gdtTasks and broadcasts the result (sub-commands
    ''' 1 to 3), or runs one scheduled task (sub-command 58).
    ''' </summary>
    Friend Sub subObrabotiTasks(ByVal intClient As Integer)
        Try
            Select Case garrCommandFromClient(1)

                Case 1 'INSERT
                    Dim bytNumOfRecs As Integer
                    bytNumOfRecs = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim bytRAWdata(bytNumOfRecs - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, bytRAWdata, 0, bytNumOfRecs)
                    Dim drTemp As DataRow = fnDeSerializeAndDeCompressDATAROW(bytRAWdata, gdtTasks)
                    If Not IsNothing(drTemp) Then
                        ' A Name that is DBNull or non-empty passes; an empty-string Name is
                        ' rejected with code 254.
                        If IsDBNull(drTemp("Name")) OrElse drTemp("Name").ToString <> "" Then
                            ' Apostrophes are doubled so the name can sit inside the quoted Select
                            ' filter; an existing task with the same name gives code 252.
                            If IsNothing(gdtTasks.Select("Name = '" & drTemp("Name").ToString.Replace("'", "''") & "'").FirstOrDefault) Then
                                ' Tasks of Tip 3 always get the application folder's "Saved
                                ' Reports" subfolder in Informacii, whatever the client sent.
                                If CInt(drTemp("Tip")) = 3 Then
                                    drTemp("Informacii") = My.Application.Info.DirectoryPath & "\Saved Reports"
                                End If
                                ' LastPerformed is set to the current time before the row is added
                                ' and saved.
                                drTemp("LastPerformed") = Now
                                gdtTasks.Rows.Add(drTemp)
                                Dim strTempName As String = drTemp("Name").ToString
                                Call subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)
                                ' After the database update the row is found again by name, and
                                ' that row is what gets logged and broadcast with RedBr 75001; if
                                ' it cannot be found, the client receives code 253.
                                Dim dr As DataRow = gdtTasks.Select("Name = '" & strTempName.Replace("'", "''") & "'").FirstOrDefault
                                If IsNothing(dr) = False Then
                                    Call subWriteSistemEvent(dr("RedBr"), 75001, glistClients(intClientNowLoop).Operrator, dr("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                                    With glistMessageForClient
                                        .Clear()
                                        .Add(223)
                                        .Add(1)
                                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        Dim bytTemp() As Byte = fnSerializeAndCompressDATAROW(dr)
                                        If Not IsNothing(bytTemp) Then
                                            .Add(bytTemp.Count And &HFF)
                                            .Add((bytTemp.Count >> 8) And &HFF)
                                            .AddRange(bytTemp)
                                            Call subSendEventToAllClients()
                                        Else
                                            Call subSendErrorMessageToClient(intClient, 223, 253)
                                        End If

                                    End With
                                Else
                                    Call subSendErrorMessageToClient(intClient, 223, 253)
                                End If

                            Else
                                Call subSendErrorMessageToClient(intClient, 223, 252)
                            End If
                        Else
                            Call subSendErrorMessageToClient(intClient, 223, 254)
                        End If
                    Else
                        Call subSendErrorMessageToClient(intClient, 223, 254)
                    End If
                Case 2 'UPDATE
                    Dim bytNumOfRecs As Integer
                    bytNumOfRecs = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim bytRAWdata(bytNumOfRecs - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, bytRAWdata, 0, bytNumOfRecs)
                    Dim drTemp As DataRow = fnDeSerializeAndDeCompressDATAROW(bytRAWdata, gdtTasks)
                    If Not IsNothing(drTemp) Then
                        ' Rejects an update whose name is already used by a different task,
                        ' matching on Name while excluding the row's own RedBr; a DBNull name
                        ' skips this check.
                        If Not IsDBNull(drTemp("Name")) AndAlso Not IsNothing(gdtTasks.Select("Name = '" & drTemp("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & drTemp("RedBr").ToString).FirstOrDefault) Then
                            Call subSendErrorMessageToClient(intClient, 223, 252)
                        Else
                            ' Find searches gdtTasks by its primary key using the RedBr from the
                            ' received row; no match gives code 254.
                            Dim dr As DataRow = gdtTasks.Rows.Find(CInt(drTemp("RedBr")))
                            If IsNothing(dr) = False Then
                                ' The old name is kept before the merge so the event log shows the
                                ' name the task had before the change.
                                Dim strTempName As String = dr("Name").ToString
                                Call fnHasChangesInDATAROW_GetChanges(dr, drTemp)
                                Call subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)
                                Call subWriteSistemEvent(dr("RedBr"), 75002, glistClients(intClientNowLoop).Operrator, strTempName, glistClients(intClientNowLoop).OperatorName)
                                With glistMessageForClient
                                    .Clear()
                                    .Add(223)
                                    .Add(2)
                                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                    ' The broadcast carries the row as received from the client,
                                    ' not the merged stored row.
                                    Dim bytTemp() As Byte = fnSerializeAndCompressDATAROW(drTemp)
                                    If Not IsNothing(bytTemp) Then
                                        .Add(bytTemp.Count And &HFF)
                                        .Add((bytTemp.Count >> 8) And &HFF)
                                        .AddRange(bytTemp)
                                        Call subSendEventToAllClients()
                                    Else
                                        Call subSendErrorMessageToClient(intClient, 223, 253)
                                    End If

                                End With
                            Else
                                Call subSendErrorMessageToClient(intClient, 223, 254)
                            End If

                        End If
                    Else
                        Call subSendErrorMessageToClient(intClient, 223, 254)
                    End If
                Case 3 'DELETE
                    ' Bytes 2 to 5 hold the RedBr of the task to delete as an Int32.
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim dr As DataRow = gdtTasks.Rows.Find(intRedBr)
                    If IsNothing(dr) = False Then
                        ' The name is read before Delete because a deleted DataRow's current
                        ' values can no longer be read.
                        Dim strTempName As String = dr("Name").ToString
                        dr.Delete()
                        Call subDatabaseUpdate(gdtTasks, gaccdaTasks, gsqldaTasks)
                        Call subWriteSistemEvent(intRedBr, 75003, glistClients(intClientNowLoop).Operrator, strTempName, glistClients(intClientNowLoop).OperatorName)
                        With glistMessageForClient
                            .Clear()
                            .Add(223)
                            .Add(3)
                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            ' The four RedBr bytes are echoed unchanged so other clients can drop
                            ' the same task.
                            .Add(garrCommandFromClient(2))
                            .Add(garrCommandFromClient(3))
                            .Add(garrCommandFromClient(4))
                            .Add(garrCommandFromClient(5))
                            Call subSendEventToAllClients()

                        End With
                    Else 'ERROR
                        ' Code 255 means no task with that RedBr exists.
                        Call subSendErrorMessageToClient(intClient, 223, 255)
                    End If
                Case 58
                    ' Runs the task whose RedBr is in bytes 2 to 5; no reply is built here.
                    Call frmMain.subExecuteScheduledTasks(BitConverter.ToInt32(garrCommandFromClient, 2))
            End Select
        Catch ex As Exception
            ' Any exception in the task handlers is answered with code 253.
            Call subSendErrorMessageToClient(intClient, 223, 253)
        End Try
    End Sub

End Class
