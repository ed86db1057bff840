' Applies server event packets held in arrEventFromServer, which has the command byte at index 1,
' to the shared tables gdtUsers and gdtReports and to any open forms that show them. Add and edit
' packets carry a serialized row whose length is given in two bytes. Delete packets carry a 32-bit
' key. Each handler changes or looks up the table row, then walks the open frmUsers, frmImport,
' frmSistemParameters and report forms to refresh their grids, search lists and titles. Other user
' commands pass fingerprint enrollment data, enrollment failures, log text and notices to the
' first open frmUsers or to the event table. Absence packets repaint the frmLeaves month grid only
' while it waits for that year and month. The user and report handlers end with AcceptChanges, and
' all three send exceptions to subAddEventToTable.
Imports System.Text

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Dispatches one user-related packet from arrEventFromServer on its command byte; each case
    ''' reads its own offsets, so the byte layout differs between cases.
    ''' </summary>
    Public Sub subObrabotiUser()

        Try

            Dim bytKomanda As Byte = arrEventFromServer(1)

            Select Case bytKomanda

                Case 2

                    ' The row length is a little-endian 16-bit value in bytes 6 and 7, and the row
                    ' bytes start at offset 8; for example 0x10, 0x02 gives 16 + (2 << 8) = 528
                    ' bytes.
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)

                    ' The buffer is sized exactly to the declared length; if the packet holds
                    ' fewer than 8 + length bytes, ConstrainedCopy throws and the Catch below logs
                    ' it.
                    Dim arr_bytUser(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr_bytUser, 0, inDataRowSize)

                    ' The row is rebuilt against the gdtUsers schema; Nothing skips the whole
                    ' update.
                    Dim drUser As DataRow = fnDeSerializeAndDeCompressDATAROW(arr_bytUser, gdtUsers)

                    If Not IsNothing(drUser) Then

                        ' Looks up the locally stored row by its RedBr primary key; an edit for a
                        ' user not held locally is ignored.
                        Dim drUserServer As DataRow = gdtUsers.Rows.Find(CInt(drUser("RedBr")))

                        If Not IsNothing(drUserServer) Then

                            ' The name and IDs are captured before the change check. The values read
                            ' after it are compared against these to keep the search lists current.
                            Dim strName As String = drUserServer("Name").ToString
                            Dim strID As String = drUserServer("ID").ToString
                            Dim strID1 As String = drUserServer("ID1").ToString
                            Dim strID2 As String = drUserServer("ID2").ToString
                            Dim strID3 As String = drUserServer("ID3").ToString

                            ' Forms are refreshed only when the check reports a difference; the
                            ' values read from drUserServer after this point are the ones compared
                            ' with the snapshot above.
                            If fnHasChangesInDATAROW_GetChanges(drUserServer, drUser) Then

                                ' Grid rows keep the user's RedBr in their Tag, so this key is
                                ' used to find the row to update in each grid.
                                Dim intUserRedBr As Integer = drUserServer("RedBr")

                                'For each open form
                                For Each frm As frmUsers In Application.OpenForms.OfType(Of frmUsers)

                                    'search for the user in dgvUsers and edit it
                                    For Each rowUser As DataGridViewRow In frm.dgvUsers.Rows

                                        ' CInt on the Tag needs a numeric Tag on every row
                                        ' checked; Exit For stops at the first match.
                                        If CInt(rowUser.Tag) = intUserRedBr Then

                                            rowUser.Cells("Ime").Value = drUserServer("Name").ToString
                                            ' Green with white text marks an edited user; added
                                            ' users get blue (see the add case).
                                            rowUser.DefaultCellStyle.BackColor = Color.Green
                                            rowUser.DefaultCellStyle.ForeColor = Color.White
                                            Exit For

                                        End If
                                    Next

                                    ' The stored row gives the same values on every pass of the
                                    ' form loop; they are the post-change IDs compared with the
                                    ' snapshot.
                                    Dim strID_Server As String = drUserServer("ID").ToString
                                    Dim strID1_Server As String = drUserServer("ID1").ToString
                                    Dim strID2_Server As String = drUserServer("ID2").ToString
                                    Dim strID3_Server As String = drUserServer("ID3").ToString

                                    ' A changed name is swapped in the name search list; removing
                                    ' an item that is not in the list leaves the list unchanged.
                                    If drUserServer("Name").ToString <> strName Then
                                        frm.cboxSearch.Items.Remove(strName)
                                        frm.cboxSearch.Items.Add(drUserServer("Name").ToString)
                                    End If

                                    ' An ID of "0" counts as unset: the old ID is always removed,
                                    ' but the new one is added only when it is non-zero, so a
                                    ' change from "1234" to "0" just removes "1234".
                                    If strID_Server <> strID Then
                                        frm.cboxSearchByID.Items.Remove(strID)
                                        If strID_Server <> "0" Then frm.cboxSearchByID.Items.Add(strID_Server)
                                    End If
                                    If strID1_Server <> strID1 Then
                                        frm.cboxSearchByID.Items.Remove(strID1)
                                        If strID1_Server <> "0" Then frm.cboxSearchByID.Items.Add(strID1_Server)
                                    End If
                                    If strID2_Server <> strID2 Then
                                        frm.cboxSearchByID.Items.Remove(strID2)
                                        If strID2_Server <> "0" Then frm.cboxSearchByID.Items.Add(strID2_Server)
                                    End If
                                    If strID3_Server <> strID3 Then
                                        frm.cboxSearchByID.Items.Remove(strID3)
                                        If strID3_Server <> "0" Then frm.cboxSearchByID.Items.Add(strID3_Server)
                                    End If
                                Next

                                'If frmImport is open 
                                Dim frmImportx As frmImport = frmImport

                                ' frmImport is the default form instance; its grid is touched only
                                ' while it is shown.
                                If frmImportx.Visible Then

                                    For Each rowUser As DataGridViewRow In frmImportx.dgvUsers.Rows

                                        ' Import rows are matched by display name rather than
                                        ' RedBr, so the first row with the same name is marked
                                        ' EDITED and scrolled into view.
                                        If rowUser.Cells("User").Value.ToString = drUserServer("Name").ToString Then
                                            rowUser.Cells("Action").Value = My.Resources.importAction_EDITED
                                            rowUser.DefaultCellStyle.BackColor = Color.SpringGreen
                                            frmImportx.dgvUsers.FirstDisplayedScrollingRowIndex = rowUser.Index
                                            Exit For
                                        End If
                                    Next

                                End If

                                frmImportx = Nothing


                                'If frmSistemParameters is open
                                Dim frmSistemParametersx As frmSistemParameters = frmSistemParameters
                                ' An open parameters form is given the edited user's key through
                                ' intUserEditedRedBr.
                                If frmSistemParametersx.Visible Then frmSistemParametersx.intUserEditedRedBr = intUserRedBr
                                frmSistemParametersx = Nothing

                            End If

                        End If

                    End If

                ' Add: same length prefix and row payload as the edit case.
                Case 1

                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)

                    Dim arr_bytUser(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr_bytUser, 0, inDataRowSize)

                    Dim drUserServer As DataRow = fnDeSerializeAndDeCompressDATAROW(arr_bytUser, gdtUsers)

                    If Not IsNothing(drUserServer) Then

                        ' The row goes into gdtUsers before the forms update, so the title count
                        ' below already includes it.
                        gdtUsers.Rows.Add(drUserServer)

                        For Each frm As frmUsers In Application.OpenForms.OfType(Of frmUsers)

                            Dim dgvRowUser As New DataGridViewRow

                            ' CreateCells builds cells from the grid's columns, so Cells(0) exists
                            ' for the name.
                            dgvRowUser.CreateCells(frm.dgvUsers) 'mora pred setiranje Name

                            dgvRowUser.Cells(0).Value = drUserServer("Name").ToString
                            ' The Tag is stored as text; the CInt calls in the edit and delete
                            ' cases convert it back.
                            dgvRowUser.Tag = drUserServer("RedBr").ToString
                            dgvRowUser.DefaultCellStyle.BackColor = Color.Blue
                            dgvRowUser.DefaultCellStyle.ForeColor = Color.White
                            frm.dgvUsers.Rows.Add(dgvRowUser)

                            ' The title shows grid rows over total users, e.g. UsersTitle followed
                            ' by "12 / 40".
                            frm.Text = My.Resources.UsersTitle & frm.dgvUsers.Rows.Count.ToString & " / " & gdtUsers.Rows.Count.ToString
                            frm.cboxSearch.Items.Add(drUserServer("Name").ToString)
                            ' Zero IDs are left out of the ID search list, which matches the edit
                            ' case treating "0" as unset.
                            If CUInt(drUserServer("ID")) <> 0 Then frm.cboxSearchByID.Items.Add(drUserServer("ID").ToString)
                            If CUInt(drUserServer("ID1")) <> 0 Then frm.cboxSearchByID.Items.Add(drUserServer("ID1").ToString)
                            If CUInt(drUserServer("ID2")) <> 0 Then frm.cboxSearchByID.Items.Add(drUserServer("ID2").ToString)
                            If CUInt(drUserServer("ID3")) <> 0 Then frm.cboxSearchByID.Items.Add(drUserServer("ID3").ToString)

                        Next

                        'If frmImport is open 
                        Dim frmImportx As frmImport = frmImport

                        If frmImportx.Visible Then

                            For Each rowUser As DataGridViewRow In frmImportx.dgvUsers.Rows

                                If rowUser.Cells("User").Value.ToString = drUserServer("Name").ToString Then
                                    rowUser.Cells("Action").Value = My.Resources.importAction_ADDED
                                    rowUser.DefaultCellStyle.BackColor = Color.SpringGreen
                                    frmImportx.dgvUsers.FirstDisplayedScrollingRowIndex = rowUser.Index
                                    Exit For
                                End If
                            Next

                        End If

                        frmImportx = Nothing

                    End If


                ' Delete: only the 32-bit RedBr at offset 6 is sent, read in machine byte order by
                ' BitConverter.
                Case 3

                    Dim intUserRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    ' The row must still be present locally, because its name and IDs are needed
                    ' to clean the search lists.
                    Dim drUser As DataRow = gdtUsers.Rows.Find(intUserRedBr)

                    If Not IsNothing(drUser) Then

                        For Each frm As frmUsers In Application.OpenForms.OfType(Of frmUsers)

                            For Each dgvRow As DataGridViewRow In frm.dgvUsers.Rows

                                If CInt(dgvRow.Tag) = intUserRedBr Then
                                    frm.dgvUsers.Rows.Remove(dgvRow)
                                    Exit For
                                End If
                            Next

                            ' The search entries are removed using the values still in the stored
                            ' row, which is why the row is deleted only after every form is
                            ' updated.
                            frm.cboxSearch.Items.Remove(drUser("Name").ToString)
                            If CUInt(drUser("ID")) <> 0 Then frm.cboxSearchByID.Items.Remove(drUser("ID").ToString)
                            If CUInt(drUser("ID1")) <> 0 Then frm.cboxSearchByID.Items.Remove(drUser("ID1").ToString)
                            If CUInt(drUser("ID2")) <> 0 Then frm.cboxSearchByID.Items.Remove(drUser("ID2").ToString)
                            If CUInt(drUser("ID3")) <> 0 Then frm.cboxSearchByID.Items.Remove(drUser("ID3").ToString)

                            ' The title is recomputed after the grid row is removed; the total
                            ' still counts the user because the row is deleted after this loop.
                            frm.Text = My.Resources.UsersTitle & frm.dgvUsers.Rows.Count.ToString & " / " & gdtUsers.Rows.Count.ToString

                        Next

                        'delete from gdtUsers
                        drUser.Delete()

                    End If

                ' Edit failure reported by the server: logged as an event row with no user or
                ' reader.
                Case 84

                    subAddEventToTable(Now, My.Resources.Server, My.Resources.EditFailed_Users, 0, "", "", Color.LightCoral.ToArgb, Color.Black.ToArgb, "", 0, Nothing, 0)


                    'User Editing
                Case 86

                    ' Fingerprint template during enrollment; only the first open frmUsers is
                    ' considered.
                    Dim frmOpen As frmUsers = Application.OpenForms.OfType(Of frmUsers).FirstOrDefault
                    If frmOpen IsNot Nothing Then

                        With frmOpen

                            ' Data is accepted only while the form is visible and its timer label
                            ' is shown, i.e. while enrollment is waiting; the "Stopped" Tag marks
                            ' that a reply arrived.
                            If .Visible AndAlso .lblTime.Visible Then

                                .lblTime.Tag = "Stopped"

                                ' The user key is at offset 2 here; zero means a new user is being
                                ' enrolled, which applies only while blnAddingUser is set.
                                Dim intUserRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 2)

                                If intUserRedBr = 0 Then

                                    If .blnAddingUser Then

                                        ' Byte 6 is the finger index and byte 7 its quality; the
                                        ' same index picks the array slots and the label named
                                        ' "lblF" plus the index.
                                        .arrFingersQuality(arrEventFromServer(6)) = arrEventFromServer(7)

                                        ' The template is a fixed 384-byte block (indices 0 to
                                        ' 383) copied from offset 8.
                                        Dim arrTemplate(383) As Byte
                                        Array.ConstrainedCopy(arrEventFromServer, 8, arrTemplate, 0, arrTemplate.Length)
                                        .arrFingers(arrEventFromServer(6)) = arrTemplate

                                        ' First throws when no label matches the index; the Catch
                                        ' logs it.
                                        Dim lblPresent As Label = .tabEnroll.Controls.Find("lblF" & arrEventFromServer(6).ToString, True).OfType(Of Label).First
                                        lblPresent.Text = arrEventFromServer(7).ToString
                                        lblPresent.ImageKey = "FingerON"

                                    End If

                                ' For an existing user, the data is applied only when the grid's
                                ' current row is that user; the RowCount check keeps CurrentRow
                                ' usable.
                                ElseIf .dgvUsers.RowCount > 0 Then

                                    If CInt(.dgvUsers.CurrentRow.Tag) = intUserRedBr Then

                                        .arrFingersQuality(arrEventFromServer(6)) = arrEventFromServer(7)

                                        Dim arrTemplate(383) As Byte
                                        Array.ConstrainedCopy(arrEventFromServer, 8, arrTemplate, 0, arrTemplate.Length)
                                        .arrFingers(arrEventFromServer(6)) = arrTemplate

                                        Dim lblPresent As Label = .tabEnroll.Controls.Find("lblF" & arrEventFromServer(6).ToString, True).OfType(Of Label).First
                                        lblPresent.Text = arrEventFromServer(7).ToString
                                        lblPresent.ImageKey = "FingerON"

                                    End If

                                End If

                            End If

                        End With

                    End If

                ' Enrollment failure: the timer is stopped and an error notice is shown.
                Case 87

                    Dim frmOpen As frmUsers = Application.OpenForms.OfType(Of frmUsers).FirstOrDefault
                    If frmOpen IsNot Nothing Then

                        With frmOpen

                            If .Visible AndAlso .lblTime.Visible Then

                                .lblTime.Tag = "Stopped"

                                Select Case BitConverter.ToInt32(arrEventFromServer, 2)
                                    ' Integer.MaxValue in bytes 2 to 5 adds the reader-not-found
                                    ' reason to the message; any other value shows the general
                                    ' retry message.
                                    Case Is = Integer.MaxValue

                                        Dim frmWarning As New frmNotification(NotificationType.error, My.Resources.EnrollFailedTryAgain & vbCrLf & My.Resources.ReaderNotFoundInDatabase, NotificationDialogType.OK, False, Nothing)
                                        frmWarning.Show()

                                    Case Else

                                        Dim frmWarning As New frmNotification(NotificationType.error, My.Resources.EnrollFailedTryAgain, NotificationDialogType.OK, False, Nothing)
                                        frmWarning.Show()

                                End Select

                            End If

                        End With

                    End If

                Case 88
                    'Logs (frmUsers)

                    Dim frmOpen As frmUsers = Application.OpenForms.OfType(Of frmUsers).FirstOrDefault
                    If frmOpen IsNot Nothing Then

                        With frmOpen

                            If .Visible AndAlso .dgvUsers.RowCount > 0 Then

                                ' The log reply names its user at offset 6 and is shown only if
                                ' that user is still the selected one.
                                Dim userRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)

                                If CInt(.rowUserSelected("RedBr")) = userRedBr Then

                                    ' The text length is the Int32 at offset 10, and the UTF-8
                                    ' text starts at offset 14.
                                    Dim intCompressedLog As Integer = BitConverter.ToInt32(arrEventFromServer, 10)

                                    ' A zero length leaves the log box as it was, but the loading
                                    ' image is still cleared below.
                                    If intCompressedLog > 0 Then

                                        Dim arrBytesFromServer((intCompressedLog - 1)) As Byte
                                        Array.ConstrainedCopy(arrEventFromServer, 10 + 4, arrBytesFromServer, 0, arrBytesFromServer.Length)

                                        .txtTextLog.Text = Encoding.UTF8.GetString(arrBytesFromServer)

                                    End If

                                    .pbLoading.Image = Nothing

                                End If

                            End If

                        End With

                    End If

                Case 89

                    ' Log-update confirmation: a notice naming the user is shown only if the user
                    ' is still in gdtUsers.
                    Dim intUserRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drUser As DataRow = gdtUsers.Rows.Find(intUserRedBr)

                    If Not IsNothing(drUser) Then

                        'notification for successfuly updating log
                        Dim frmWarning As New frmNotification(NotificationType.information, My.Resources.UserLogUpdated & " " & drUser("Name").ToString, NotificationDialogType.OK, False, Nothing)
                        frmWarning.Show()

                    End If

                Case 131

                    ' Layout: user key at 6, controller key at 10, reader number at byte 14.
                    Dim intUserRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim intControlerRedBr As Int32 = BitConverter.ToInt32(arrEventFromServer, 10)
                    Dim bytReader As Integer = arrEventFromServer(14)

                    Dim drUser As DataRow = gdtUsers.Rows.Find(intUserRedBr)

                    If Not IsNothing(drUser) Then

                        ' The event is added only when both the user and the controller are found
                        ' locally.
                        Dim drController As DataRow = gdtControlers.Rows.Find(intControlerRedBr)
                        If drController IsNot Nothing Then

                            'Show Event
                            subAddEventToTable(Now, drController("Name").ToString, My.Resources.ResetRollinCodeQuestion, bytReader, drUser("Name").ToString, drUser("ID").ToString, Color.LightCoral.ToArgb, Color.Black.ToArgb, "", intUserRedBr,
                                           If(My.Settings.ShowUserEventIcon, If(IsDBNull(drUser("Foto")), Nothing, DirectCast(drUser("Foto"), Byte())), Nothing), 0)

                        End If

                    End If

                ' Command 85 is accepted with no action.
                Case 85

            End Select


            ' Commits the adds and deletes made above: added rows become unchanged and deleted
            ' rows leave the table. An exception jumps past this to the Catch.
            gdtUsers.AcceptChanges()

        Catch ex As Exception
            ' Logs the method name and exception message with the exception icon.
            subAddEventToTable(DateAndTime.Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub


    ''' <summary>
    ''' Fills the frmLeaves month grid from a serialized absence table sent in reply to that form's
    ''' request.
    ''' </summary>
    Public Sub subObrabotiAllDayAbsence()

        Try

            ' frmLeaves is the default form instance; nothing is done while it is hidden.
            Dim frm As frmLeaves = frmLeaves
            If Not frm.Visible Then Exit Sub

            Dim bytKomanda As Byte = arrEventFromServer(1)

            ' Only command 119 is handled, and only while a request is pending; clearing the flag
            ' first means a reply for another month is dropped rather than waited on.
            If bytKomanda <> 119 OrElse Not frmLeaves.blnWaitForResponse Then Exit Sub
            frmLeaves.blnWaitForResponse = False

            ' The year is the Int32 at offset 2 and the month is byte 6; the reply is ignored
            ' unless both still match the form's combo boxes.
            Dim intYearX As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
            Dim intMonthX As Integer = arrEventFromServer(6)

            If frmLeaves.cboxYear.Text <> intYearX.ToString OrElse CInt(frmLeaves.cboxMonth.Text) <> intMonthX Then Exit Sub

            Dim intDaysInMonth As Integer = DateTime.DaysInMonth(intYearX, intMonthX)

            'ako e interkaliran hide last column
            Dim rIndex As Integer
            ' Day d sits in column d + 2, so columns 30 to 33 hold days 28 to 31; in a 29-day
            ' month, columns 32 and 33 are hidden.
            For rIndex = 28 To 31
                frm.dgvLeaves.Columns(rIndex + 2).Visible = rIndex <= intDaysInMonth
            Next

            'set default backcolor
            For j As Integer = 3 To 33
                ' Every day cell in columns 3 to 33 is reset to the btnDelete colour before the
                ' absences are painted.
                For c As Integer = 0 To frm.dgvLeaves.Rows.Count - 1
                    frm.dgvLeaves.Item(j, c).Style.BackColor = frm.btnDelete.BackColor
                Next
            Next

            For iD As Integer = 1 To intDaysInMonth
                ' Weekday counts Monday as 1 up to Sunday as 7, and each value is stored in its
                ' day column's Tag.
                Dim bWeekDay As Integer = Weekday(DateSerial(intYearX, intMonthX, iD), FirstDayOfWeek.Monday)
                frm.dgvLeaves.Columns(iD + 2).Tag = bWeekDay
            Next

            ' The table length is in bytes 7 and 8 (little-endian), and its data starts at offset
            ' 9.
            inDataRowSize = CInt(arrEventFromServer(7)) + (CInt(arrEventFromServer(8)) << 8)

            Dim arr_bytdtYears(inDataRowSize - 1) As Byte
            Array.ConstrainedCopy(arrEventFromServer, 9, arr_bytdtYears, 0, inDataRowSize)
            frm.dtOdsastva_frmLeavesClient = fnDeSerializeAndDeCompressDATATABLE(arr_bytdtYears)
            frm.dtOdsastva_frmLeavesClient.PrimaryKey = {frm.dtOdsastva_frmLeavesClient.Columns("Korisnik")}

            If Not IsNothing(frm.dtOdsastva_frmLeavesClient) Then

                For rIndex = 0 To frm.dgvLeaves.Rows.Count - 1

                    ' Each grid row's Tag holds its Korisnik value; rows without a matching table
                    ' row keep the default colour.
                    Q = "Korisnik = " & frm.dgvLeaves.Rows(rIndex).Tag.ToString
                    Dim dr As DataRow = frm.dtOdsastva_frmLeavesClient.Select(Q).FirstOrDefault
                    If IsNothing(dr) Then Continue For

                    For cIndex As Integer = 3 To 33
                        ' Column c reads field "D" plus (c - 2); DBNull days are skipped.
                        If IsDBNull(dr("D" & CStr(cIndex - 2))) Then
                            Continue For
                        End If
                        ' Codes 2001 to 2004 take the colours of btnSeek, btnOfficial, btnVacation
                        ' and btnNotPaid; 0 and any other code keep the default colour.
                        Select Case CInt(dr("D" & (cIndex - 2).ToString))

                            Case 0

                            Case 2001

                                frm.dgvLeaves.Item(cIndex, rIndex).Style.BackColor = frm.btnSeek.BackColor

                            Case 2002

                                frm.dgvLeaves.Item(cIndex, rIndex).Style.BackColor = frm.btnOfficial.BackColor

                            Case 2003

                                frm.dgvLeaves.Item(cIndex, rIndex).Style.BackColor = frm.btnVacation.BackColor

                            Case 2004

                                frm.dgvLeaves.Item(cIndex, rIndex).Style.BackColor = frm.btnNotPaid.BackColor

                        End Select
                    Next
                Next

                ' The form switches to edit mode: saving and the colour buttons are enabled, while
                ' loading and the month and year choice are locked.
                frm.btnCancel.Enabled = True
                frm.btnSave.Enabled = True
                frm.btnLoad.Enabled = False
                frm.cboxMonth.Enabled = False
                frm.cboxYear.Enabled = False
                frm.btnSeek.Enabled = True
                frm.btnVacation.Enabled = True
                frm.btnOfficial.Enabled = True
                frm.btnNotPaid.Enabled = True
                frm.btnDelete.Enabled = True
                frm.btnClear.Enabled = True

            End If

            frm = Nothing

        Catch ex As Exception
            subAddEventToTable(DateAndTime.Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub


    ''' <summary>
    ''' Keeps gdtReports and the report lists of open report forms in step with server add and
    ''' delete events.
    ''' </summary>
    Public Sub subObrabotiReportTemplate()

        Try

            Dim bytKomanda As Byte = arrEventFromServer(1)

            Select Case bytKomanda

                Case 1

                    ' Add: same two-byte length at offsets 6 and 7 with the row from offset 8, as
                    ' in the user add case.
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)

                    Dim arr_bytReport(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr_bytReport, 0, inDataRowSize)

                    Dim drReport As DataRow = fnDeSerializeAndDeCompressDATAROW(arr_bytReport, gdtReports)

                    If Not IsNothing(drReport) Then

                        gdtReports.Rows.Add(drReport)

                        ' Tip chooses the lists to update: 1 for every open frmReportAccess, 200
                        ' for the frmSystemReports default instance when visible, and anything
                        ' else for every open frmTAReport.
                        Select Case CByte(drReport("Tip"))

                            Case 1
                                For Each frm As frmReportAccess In Application.OpenForms.OfType(Of frmReportAccess)

                                    frm.cboxReports.Items.Add(drReport("Name").ToString)

                                    ' When the list was empty before this add, the new report also
                                    ' becomes the displayed text.
                                    If frm.cboxReports.Items.Count = 1 Then
                                        frm.cboxReports.Text = drReport("Name").ToString
                                    End If
                                Next

                            Case 200

                                Dim frmSystemReportsx As frmSystemReports = frmSystemReports
                                If frmSystemReportsx.Visible Then
                                    frmSystemReportsx.cboxReports.Items.Add(drReport("Name").ToString)

                                    If frmSystemReportsx.cboxReports.Items.Count = 1 Then
                                        frmSystemReportsx.cboxReports.Text = drReport("Name").ToString
                                    End If

                                End If
                                frmSystemReportsx = Nothing

                            Case Else

                                For Each frm As frmTAReport In Application.OpenForms.OfType(Of frmTAReport)

                                    frm.cboxReports.Items.Add(drReport("Name").ToString)

                                    If frm.cboxReports.Items.Count = 1 Then
                                        frm.cboxReports.Text = drReport("Name").ToString
                                    End If

                                Next


                        End Select

                    End If

                Case 3

                    ' Delete: the report key is at offset 2, unlike the user delete, which uses
                    ' offset 6.
                    Dim intReportRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drReport As DataRow = gdtReports.Rows.Find(intReportRedBr)

                    If Not IsNothing(drReport) Then

                        ' The name and type are read before Delete, because the current values of
                        ' a deleted row can no longer be read.
                        Dim rptTName As String = drReport("Name").ToString
                        Dim rptTType = CByte(drReport("Tip"))
                        drReport.Delete()

                        Select Case rptTType

                            Case 1

                                For Each frm As frmReportAccess In Application.OpenForms.OfType(Of frmReportAccess)

                                    frm.cboxReports.Items.Remove(rptTName)
                                    ' The displayed text is cleared if it showed the deleted
                                    ' report.
                                    If frm.cboxReports.Text = rptTName Then frm.cboxReports.Text = ""
                                Next

                            Case 200

                                Dim frmSystemReportsx As frmSystemReports = frmSystemReports
                                If frmSystemReportsx.Visible Then
                                    frmSystemReportsx.cboxReports.Items.Remove(rptTName)
                                    If frmSystemReportsx.cboxReports.Text = rptTName Then frmSystemReportsx.cboxReports.Text = ""
                                End If
                                frmSystemReportsx = Nothing

                            Case Else
                                For Each frm As frmTAReport In Application.OpenForms.OfType(Of frmTAReport)

                                    frm.cboxReports.Items.Remove(rptTName)
                                    If frm.cboxReports.Text = rptTName Then frm.cboxReports.Text = ""
                                Next

                        End Select

                    End If

            End Select

            ' Commits the add or the delete made above, so the deleted row leaves gdtReports.
            gdtReports.AcceptChanges()

        Catch ex As Exception
            ' Logs the method name and exception message with the exception icon.
            subAddEventToTable(DateAndTime.Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub


End Class
