' Works through the queue of pending device updates in listPendingUpdates and makes one pass per
' call to subExecutePendingUpdate. Tasks below 100 upload a user to a controller or delete an ID
' from it, and tasks from 100 up do the same on a biometric reader. Each task is removed once it
' is done or once its device, portal or user row no longer exists. The shared index
' intCurrentUpdate keeps the position between calls, and FindTask_NextValidTask moves it past
' further tasks of a device that cannot take work now. subSaveTasks and subLoadTasks keep the
' queue in a file, and the Find* predicates select queue entries through the T* fields the caller
' sets.
Imports QuaviDex.modVarijabli
Imports QuaviDex.modFunkcii
Imports QuaviDex.modDatabase

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index into glistPortals of the portal serving the current task's controller; a negative
    ''' value means the portal was not found and the task is dropped.
    ''' </summary>
    Private intPortalTask As Integer
    ''' <summary>
    ''' Rows looked up for the task being processed (reader, user, controller); they are overwritten
    ''' for each task and only hold meaning within one pass.
    ''' </summary>
    Private rowReaderTask As DataRow
    Private rowUserTask As DataRow
    Private rowCTask As DataRow
    ''' <summary>
    ''' Tick deadline before which a reader whose LastTimeFailed flag is set is skipped; one value
    ''' is shared by all readers, so a failure on one reader also delays any other flagged reader.
    ''' </summary>
    Private lngLastTimeFailedBiometry As Long
    ''' <summary>
    ''' Number of ticks added to Now.Ticks after a failed reader update to form the retry deadline.
    ''' </summary>
    Private ReadOnly lngRetryTimeForBiometryUpdate As Long
    ''' <summary>
    ''' Copy of the current reader's LastTimeFailed column, read before the attempt so that success
    ''' clears the column and failure sets it only when it was clear.
    ''' </summary>
    Private blnBiometryLastUpdateFailed As Boolean

    ''' <summary>
    ''' Stops after the first task that sets blnSuccess, or when the index wraps to 0 past the end
    ''' of the queue. Controller tasks set blnSuccess on any attempt, whatever its result, but
    ''' reader tasks only on success, so a failing reader lets the loop go on to the next device.
    ''' </summary>
    Public Sub subExecutePendingUpdate()

        Dim blnSuccess As Boolean
        Try
            ' An empty queue leaves nothing to do, and the index is kept as it is.
            If listPendingUpdates.Count = 0 Then Exit Sub
            ' The queue may have shrunk since the index was last set, so an out-of-range index
            ' restarts from the head.
            If intCurrentUpdate > listPendingUpdates.Count() - 1 Then intCurrentUpdate = 0

            Do
                Select Case listPendingUpdates.Item(intCurrentUpdate).Task
                    Case 1, 2 'User or ID
                        ' Controller_or_Reader holds the controller key here; a task whose
                        ' controller row is gone can never run and is discarded.
                        rowCTask = gdtControlers.Rows.Find(listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader)
                        If IsNothing(rowCTask) Then
                            listPendingUpdates.RemoveAt(intCurrentUpdate)
                            GoTo nextTry
                        End If
                        ' The upload is attempted only while the row's Conected column is 0; any
                        ' other value leaves the task queued and moves the index on.
                        If CInt(rowCTask("Conected")) = 0 Then
                            'Try to renew connection
                            gintPortal = rowCTask("Portal")
                            ' gintPortal is assigned just before FindIndex searches glistPortals
                            ' with FindPortalBy_RedBr.
                            intPortalTask = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                            If intPortalTask < 0 Then
                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                GoTo nextTry
                            End If

                            ' Work is sent only when the portal is connected and its PullNow flag
                            ' is set; otherwise the task stays queued and the index skips this
                            ' controller's remaining controller tasks.
                            If glistPortals.Item(intPortalTask).Connected = True Then
                                If glistPortals.Item(intPortalTask).PullNow = True Then
                                    Select Case listPendingUpdates.Item(intCurrentUpdate).Task
                                        Case 1
                                            'User or ID
                                            rowUserTask = gdtUsers.Rows.Find(listPendingUpdates.Item(intCurrentUpdate).User_or_ID)
                                            If IsNothing(rowUserTask) Then
                                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                                GoTo nextTry
                                            Else
                                                ' Result 248 counts as delivered and 255 as a
                                                ' timeout; any other result falls through to
                                                ' nextPass1 and leaves the task queued.
                                                Select Case fnUpploadUserVoKontroler(rowUserTask, rowCTask, True, 0, 3)

                                                    Case 248
                                                        ' TController feeds
                                                        ' FindTaskByController_TaskAddUser, so RemoveAll
                                                        ' drops every Task 1 for this controller, the
                                                        ' current one included; the index then points at
                                                        ' whichever task slid into its place.
                                                        TController = CInt(rowCTask("RedBr"))
                                                        listPendingUpdates.RemoveAll(AddressOf FindTaskByController_TaskAddUser)
                                                        ' The event is built and sent only when clients are
                                                        ' connected.
                                                        If glistClients.Count > 0 Then
                                                            glistMessageForClient.Clear()
                                                            ' Record starts with the 255 marker, then the
                                                            ' current time as six single bytes with the year
                                                            ' stored as an offset from 2000; CByte throws if a
                                                            ' value does not fit in a byte.
                                                            glistMessageForClient.Add(255)
                                                            glistMessageForClient.Add(CByte(Now.Year - 2000))
                                                            glistMessageForClient.Add(CByte(Now.Month))
                                                            glistMessageForClient.Add(CByte(Now.Day))
                                                            glistMessageForClient.Add(CByte(Now.Hour))
                                                            glistMessageForClient.Add(CByte(Now.Minute))
                                                            glistMessageForClient.Add(CByte(Now.Second))
                                                            ' Controller and user RedBr follow as 4-byte
                                                            ' integers in the machine's byte order, then the 248
                                                            ' result code.
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowCTask("RedBr"))))
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowUserTask("RedBr"))))
                                                            glistMessageForClient.Add(248)
                                                            ' Padding of five 4-byte zeros, four zero bytes and
                                                            ' six more zero bytes comes before the portal
                                                            ' number, giving 50 bytes in all
                                                            ' (1+6+4+4+1+20+4+6+4).
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(0))
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(0))
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(0))
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(0))
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(0))
                                                            glistMessageForClient.Add(0)
                                                            glistMessageForClient.Add(0)
                                                            glistMessageForClient.Add(0)
                                                            glistMessageForClient.Add(0)
                                                            glistMessageForClient.AddRange(New Byte(5) {})
                                                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowCTask("Portal"))))
                                                            subSendEventToAllClients()
                                                        End If
                                                        GoTo userTaskDone


                                                    ' A timeout drops only the current task and still
                                                    ' ends the pass as a success.
                                                    Case 255
                                                        'Timeout
                                                        listPendingUpdates.RemoveAt(intCurrentUpdate)
                                                        GoTo userTaskDone

                                                End Select
' Reached for any upload result other than 248 or 255: the task stays, and the index moves to the
' next task not tied to this controller's controller work.
nextPass1:
                                                intCurrentUpdate = FindTask_NextValidTask(2, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
' Every upload attempt ends the loop, whatever its result.
userTaskDone:
                                                blnSuccess = True
                                            End If

                                        Case 2
                                            'User or ID
                                            If fnDeleteID_From_Controller(listPendingUpdates.Item(intCurrentUpdate).User_or_ID, rowCTask) = True Then
                                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                            Else
                                                intCurrentUpdate = FindTask_NextValidTask(2, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                                            End If
                                            blnSuccess = True

                                    End Select
                                Else
                                    'Other tasks
                                    intCurrentUpdate = FindTask_NextValidTask(2, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                                End If
                            Else
                                'Connection still not established
                                'Other tasks
                                intCurrentUpdate = FindTask_NextValidTask(2, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                            End If

                        Else
                            'Other tasks
                            intCurrentUpdate = FindTask_NextValidTask(2, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                        End If
                    Case 100, 101 'User or ID
                        rowReaderTask = gdtReaders.Rows.Find(listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader)
                        ' Reader tasks apply only to reader types accepted by fnIsBiometryNOT_FOC;
                        ' other readers lose their task, as does a task whose reader row is gone.
                        If IsNothing(rowReaderTask) OrElse Not fnIsBiometryNOT_FOC(rowReaderTask("Type")) Then
                            listPendingUpdates.RemoveAt(intCurrentUpdate)
                            GoTo nextTry
                        End If

                        blnBiometryLastUpdateFailed = CBool(rowReaderTask("LastTimeFailed"))

                        ' After a failure the reader is skipped through nextPass2 until Now.Ticks
                        ' passes the shared deadline; a failure at tick T sets the deadline to T +
                        ' lngRetryTimeForBiometryUpdate, and every check up to that tick skips the
                        ' reader.
                        If blnBiometryLastUpdateFailed Then
                            If blnBiometryLastUpdateFailed Then
                                If Now.Ticks > lngLastTimeFailedBiometry Then
                                    'OK, You can retry again
                                Else
                                    'Not yet... Stay in the line
                                    GoTo nextPass2
                                End If
                            End If
                        End If

                        ' The reader is reached through its controller, so the controller row and
                        ' its portal decide whether the reader can be served now.
                        rowCTask = gdtControlers.Rows.Find(CInt(rowReaderTask("Controller")))


                        If IsNothing(rowCTask) Then
                            listPendingUpdates.RemoveAt(intCurrentUpdate)
                            GoTo nextTry
                        Else
                            gintPortal = rowCTask("Portal")
                            intPortalTask = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                            If intPortalTask < 0 Then
                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                GoTo nextTry
                            End If

                            ' Same gate as for controller tasks: a connected portal with PullNow
                            ' set.
                            If glistPortals.Item(intPortalTask).Connected = True Then
                                If glistPortals.Item(intPortalTask).PullNow = True Then
                                    Select Case listPendingUpdates.Item(intCurrentUpdate).Task
                                        Case 100
                                            Dim rowReaderUser As DataRow
                                            ' User_or_ID goes through CInt for this lookup, and a
                                            ' missing user row drops the task.
                                            rowReaderUser = gdtUsers.Rows.Find(CInt(listPendingUpdates.Item(intCurrentUpdate).User_or_ID))
                                            If IsNothing(rowReaderUser) Then
                                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                                GoTo nextTry
                                            End If
                                            ' On success the reader's failure flag is cleared and
                                            ' the task removed, and blnSuccess ends the loop.
                                            If fnAddUserToReader(rowReaderUser, rowReaderTask) Then
                                                If blnBiometryLastUpdateFailed Then
                                                    rowReaderTask("LastTimeFailed") = False
                                                End If
                                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                                blnSuccess = True
                                                GoTo nextTry
                                            Else
                                                ' On failure the flag is set only if it was clear
                                                ' and the shared deadline is renewed; blnSuccess
                                                ' stays False, so the loop goes on to other devices.
                                                If Not blnBiometryLastUpdateFailed Then rowReaderTask("LastTimeFailed") = True
                                                lngLastTimeFailedBiometry = Now.Ticks + lngRetryTimeForBiometryUpdate
                                                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & rowReaderTask("Name").ToString & ": no response")
                                            End If

                                            ' Mode 4 skips the remaining reader tasks for this
                                            ' reader's key.
                                            intCurrentUpdate = FindTask_NextValidTask(4, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                                            GoTo nextTry
                                        Case 101
                                            ' The delete follows the same flag and deadline
                                            ' handling as the add, without a log line.
                                            If fnDeleteIDFromReader(rowReaderTask, listPendingUpdates.Item(intCurrentUpdate).User_or_ID) = True Then
                                                If blnBiometryLastUpdateFailed Then
                                                    rowReaderTask("LastTimeFailed") = False
                                                End If
                                                listPendingUpdates.RemoveAt(intCurrentUpdate)
                                                blnSuccess = True
                                                GoTo nextTry
                                            Else
                                                If Not blnBiometryLastUpdateFailed Then rowReaderTask("LastTimeFailed") = True
                                                lngLastTimeFailedBiometry = Now.Ticks + lngRetryTimeForBiometryUpdate
                                            End If
                                            intCurrentUpdate = FindTask_NextValidTask(4, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                                            GoTo nextTry
                                        Case Else
                                            listPendingUpdates.RemoveAt(intCurrentUpdate)
                                            GoTo nextTry
                                    End Select
                                Else
                                    'Tasks with PULL
                                    intCurrentUpdate = FindTask_NextValidTask(4, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                                End If
                            Else
                                'Connection still not established
                                'Other tasks
                                intCurrentUpdate = FindTask_NextValidTask(4, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                            End If
                            ' Jumps over nextPass2, which is entered only from the retry-deadline
                            ' check.
                            GoTo nextTry
nextPass2:                  'Other tasks
                            intCurrentUpdate = FindTask_NextValidTask(4, listPendingUpdates.Item(intCurrentUpdate).Controller_or_Reader, intCurrentUpdate)
                        End If

                    ' Unknown task codes are discarded.
                    Case Else
                        listPendingUpdates.RemoveAt(intCurrentUpdate)
                End Select

' Removals and skips can push the index to or past Count; it then wraps to 0, and an index of 0
' also ends the loop.
nextTry:
                If intCurrentUpdate > listPendingUpdates.Count() - 1 Then
                    intCurrentUpdate = 0
                End If
            Loop While blnSuccess = False AndAlso intCurrentUpdate <> 0

        Catch ex As Exception
            ' An exception moves the index one position past the current task so the next call
            ' does not start with it again; the task itself stays queued.
            intCurrentUpdate += 1
            If intCurrentUpdate > listPendingUpdates.Count() - 1 Then intCurrentUpdate = 0
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: " & "," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole queue to Tasks.tsk in the application directory and overwrites any earlier
    ''' file; an empty queue deletes the file instead, so a later load does not bring back finished
    ''' tasks.
    ''' </summary>
    Public Sub subSaveTasks()
        Dim f As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim strTaskpath As String
        Try
            strTaskpath = My.Application.Info.DirectoryPath & "\Tasks.tsk"
            If listPendingUpdates.Count = 0 Then
                If IO.File.Exists(strTaskpath) Then
                    IO.File.Delete(strTaskpath)
                End If
            Else
                Using fs As New IO.FileStream(strTaskpath, IO.FileMode.Create)
                    f.Serialize(fs, listPendingUpdates)
                End Using
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: " & "," & ex.Message)
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces listPendingUpdates with the queue saved by subSaveTasks; when there is no file, the
    ''' current queue is kept.
    ''' </summary>
    Public Sub subLoadTasks()
        Dim f As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim strTaskpath As String
        Try
            strTaskpath = My.Application.Info.DirectoryPath & "\Tasks.tsk"
            If IO.File.Exists(strTaskpath) Then
                Using fs As New IO.FileStream(strTaskpath, IO.FileMode.Open)
                    ' The binder limits which types the stream may name.
                    f.Binder = New PendingTasksBinder()
                    ' The assignment happens only after Deserialize returns, so a rejected or
                    ' damaged file is only logged and leaves the current queue as it was.
                    listPendingUpdates = f.Deserialize(fs)
                    f = Nothing
                End Using
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: " & "," & ex.Message)
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Binder used by subLoadTasks to limit which types may be deserialized.
    ''' </summary>
    Private Class PendingTasksBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            ' Accepts types from this program's own assembly and, by exact match, List(Of
            ' stPendingUpdate), whose generic list type comes from the core library; a name that
            ' does not resolve, or any other type, throws and aborts Deserialize.
            If t IsNot Nothing AndAlso (t.Assembly Is GetType(PendingTasksBinder).Assembly OrElse t Is GetType(List(Of stPendingUpdate))) Then Return t
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type in task file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Predicates like this one read TUser, TID, TReader or TController, which must be set before
    ''' the List search (as TController is before RemoveAll above). Tasks 1 and 100 carry a user key
    ''' and tasks 2 and 101 an ID, so each code is compared with the matching field.
    ''' </summary>
    Private Function FindTaskByID_or_User(ByVal s As stPendingUpdate) As Boolean
        Select Case s.Task
            Case 1, 100
                If s.User_or_ID = TUser Then Return True
            Case 2, 101
                If s.User_or_ID = TID Then Return True
            Case Else
                Return False
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Codes above 99 are reader tasks and codes below 100 controller tasks; when the condition
    ''' fails, the function returns the default False.
    ''' </summary>
    Private Function FindTaskByReader(ByVal s As stPendingUpdate) As Boolean
        If s.Task > 99 AndAlso s.Controller_or_Reader = TReader Then Return True
    End Function

    Private Function FindTaskByController(ByVal s As stPendingUpdate) As Boolean
        If s.Task < 100 AndAlso s.Controller_or_Reader = TController Then Return True
    End Function

    Private Function FindTaskBy_Reader_and_User_or_ID(ByVal s As stPendingUpdate) As Boolean
        ' Matches an add-user task on TUser or a delete-ID task on TID for reader TReader.
        If (s.User_or_ID = TUser AndAlso s.Task = 100 AndAlso s.Controller_or_Reader = TReader) OrElse (s.User_or_ID = TID AndAlso s.Task = 101 AndAlso s.Controller_or_Reader = TReader) Then Return True
    End Function

    Private Function FindTaskBy_Reader_and_User(ByVal s As stPendingUpdate) As Boolean
        ' Matches any reader task for TReader whose User_or_ID equals TUser, including deletes,
        ' which are also compared against TUser.
        If s.User_or_ID = TUser AndAlso s.Task > 99 AndAlso s.Controller_or_Reader = TReader Then Return True
    End Function

    Private Function FindTaskBy_Controler_and_User_or_ID(ByVal s As stPendingUpdate) As Boolean
        ' Controller counterpart of the reader match: Task 1 on TUser or Task 2 on TID for
        ' TController.
        If (s.User_or_ID = TUser AndAlso s.Task = 1 AndAlso s.Controller_or_Reader = TController) OrElse (s.User_or_ID = TID AndAlso s.Task = 2 AndAlso s.Controller_or_Reader = TController) Then Return True
    End Function

    Private Function FindTaskByController_TaskAddUser(ByVal s As stPendingUpdate) As Boolean
        ' Used after a successful upload to clear all add-user tasks for TController.
        If s.Task = 1 AndAlso s.Controller_or_Reader = TController Then Return True
    End Function

    ''' <summary>
    ''' Returns the index of the next task worth trying after intCurrentPendingUpdate, skipping
    ''' tasks with the same device key and kind; mode 2 skips controller tasks and mode 4 skips
    ''' reader tasks. When no task qualifies, the For loop leaves i at Count, which the caller wraps
    ''' to 0.
    ''' </summary>
    Private Function FindTask_NextValidTask(ByRef taskFailedForItem As Byte, ByRef intRedBrOfItem As Integer, ByVal intCurrentPendingUpdate As Integer) As Integer
        Dim i As Integer
        Dim intLastPendingUpdate As Integer
        i = intCurrentPendingUpdate + 1

        intLastPendingUpdate = listPendingUpdates.Count() - 1

        ' With Count 5 and a current index of 4 there is nothing after it, so the search restarts
        ' at 0.
        If intCurrentPendingUpdate = intLastPendingUpdate Then
            Return 0
        End If

        Try

            Select Case taskFailedForItem

                Case 2
                    'Working on device tasks
                    'Device disc... find device tasks
                    For i = intCurrentPendingUpdate + 1 To intLastPendingUpdate
                        'Check for other controllers
                        If intRedBrOfItem <> listPendingUpdates.Item(i).Controller_or_Reader Then
                            Return i
                        Else
                            'See if current opperation
                            If listPendingUpdates.Item(i).Task > 99 Then
                                Return i
                            End If
                        End If
                    Next
                Case 4
                    'Other tasks
                    For i = intCurrentPendingUpdate + 1 To intLastPendingUpdate
                        If intRedBrOfItem <> listPendingUpdates.Item(i).Controller_or_Reader Then
                            Return i
                        Else
                            Select Case listPendingUpdates.Item(i).Task
                                Case Is < 100
                                    Return i
                            End Select
                        End If
                    Next
            End Select
            ' With Count 5, a current index of 1, and tasks 2 to 4 all on the same key and kind,
            ' the loop ends with i = 5 and the caller wraps to 0. A mode other than 2 or 4 returns
            ' the current index plus 1.
            Return i
        Catch ex As Exception
            ' On an exception the function returns one past i.
            Return i + 1
        End Try
    End Function

    ''' <summary>
    ''' Reloads the users shadow table from the database, passes each row to fnObrabotiUserShadow
    ''' and stores its result in LastChange. It writes back through the Access or the SQL adapter
    ''' according to gstrDBType.
    ''' </summary>
    Private Sub subCheckUsersShadowTable()
        Dim bytePromena As Integer
        Try
            gdtUsersShadow.Rows.Clear()
            subDatabaseFill(gdtUsersShadow, gaccdaUsersShadow, gsqldaUsersShadow)
            If gdtUsersShadow.Rows.Count > 0 Then
                For Each rowUserShadowTask As DataRow In gdtUsersShadow.Rows
                    bytePromena = fnObrabotiUserShadow(rowUserShadowTask)
                    rowUserShadowTask("LastChange") = CDbl(bytePromena)
                    Select Case gstrDBType
                        Case "Access"
                            ' Update runs once per row, so each row's change is saved before the
                            ' next row is processed, and AcceptChanges then clears the pending
                            ' state.
                            gaccdaUsersShadow.Update(gdtUsersShadow)
                        Case Else
                            gsqldaUsersShadow.Update(gdtUsersShadow)
                    End Select
                    gdtUsersShadow.AcceptChanges()
                Next
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: " & "," & ex.Message)
        Finally
            ' Re-enables the polling timer in Finally, so a failed refresh does not stop later
            ' polls.
            tmrUsersShadowPool.Enabled = True
        End Try

    End Sub

End Class
