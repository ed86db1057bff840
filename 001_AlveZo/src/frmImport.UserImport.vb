' Imports users from a spreadsheet table into the user list kept by the server, one row at a time,
' and shows a progress bar and a colour on each row of the grid. The import method reads each
' spreadsheet row from dtExcel and builds a user DataRow for it. The values come from the
' spreadsheet or from the form's defaults, depending on which selection checkboxes are ticked. The
' row is serialized and sent with a one-byte add or modify flag through frmKomunikacija. The
' method then waits until the shared confirmation flag is set, the wait times out, or the user
' cancels. fnGet_AccessLevel turns an access-level name into the number that the user row stores.
Imports System.Globalization
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports AlveZo.modDatabase
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli
Imports AlveZo.modConstants

Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a status byte: 9 when the loop finishes or when chbName is unticked, 8 when the
    ''' server is unreachable, does not confirm in time, or an unexpected error occurs, and 5 when
    ''' fnCancelOrClose(5) reports a cancel or close. Errors on a single row are caught inside the
    ''' loop, so the remaining rows still run.
    ''' </summary>
    Private Function fnUsers_IMPORT() As Byte
        Try

            ' Nothing is imported unless the Name selection is ticked, because users are matched
            ' and created by name.
            If chbName.Checked Then

                ' Both rows are created once and reused for every spreadsheet row. For a new user
                ' almost every column is overwritten each time, and for a modified user ItemArray
                ' is replaced from the stored row, so values should not carry over between rows.
                Dim rowUserTMP As DataRow = gdtUsers.NewRow
                Dim rowUserOld As DataRow = gdtUsers.NewRow

                ' The starting number for automatic IDs is read from the text box. A non-numeric
                ' value throws here, before the loop, and ends in the outer Catch with status 8.
                Dim uID As UInt32 = CType(txtAutoID.Text, UInt32)

                ' The list is sorted once before any rows are processed.
                listIDs.Sort()

                ' The maximum counts every spreadsheet row, including rows that are later skipped,
                ' so the bar still reaches the end.
                pbUsers.Value = 0
                pbUsers.Maximum = dtExcel.Rows.Count

                For Each rowExcel In dtExcel.Rows

                    pbUsers.Value += 1

                    Try
                        ' Rows whose action is blank or is neither add nor modify are left
                        ' untouched. They still reach the cancel check at the bottom of the loop.
                        If IsDBNull(rowExcel(My.Resources.Action)) = False AndAlso (rowExcel(My.Resources.Action).ToString = My.Resources.importAction_ADD OrElse rowExcel(My.Resources.Action).ToString = My.Resources.importAction_MODIFY) Then 'my.resources.action je kolona vo excel

                            ' The NewUser column picks the path. A new user gets every column set,
                            ' from the spreadsheet or from a form default. An existing user starts
                            ' as a copy of the stored row, and only ticked, non-blank fields are
                            ' overwritten.
                            blnNewUser = CType(rowExcel("NewUser"), Boolean)

                            If blnNewUser Then

                                rowUserTMP.Item("Name") = rowExcel("User").ToString
                                ' New users always start with an empty FO, no photo, APB on and
                                ' FCard 0. The spreadsheet never supplies these.
                                rowUserTMP.Item("FO") = ""

                                ' Each of the workgroup, department and access-level blocks takes
                                ' the spreadsheet value when its checkbox is ticked, and otherwise
                                ' takes the value chosen in the matching combo box for every
                                ' imported user.
                                If chbWorkgroup.Checked = True Then

                                    rowUserTMP.Item("Workgroup") = fnGet_Workgroup(rowExcel("Workgroup").ToString)

                                Else

                                    rowUserTMP.Item("Workgroup") = fnGet_Workgroup(cbWorkgroup.Text)

                                End If


                                If chbDepartment.Checked = True Then

                                    rowUserTMP.Item("Department") = fnGet_Department(rowExcel("Department").ToString)

                                Else

                                    rowUserTMP.Item("Department") = fnGet_Department(cbDepartment.Text)

                                End If


                                rowUserTMP.Item("Foto") = DBNull.Value
                                rowUserTMP.Item("APB") = True

                                ' fnGet_AccessLevel falls back to 2 for a name that cannot be
                                ' matched, so a new user with a mistyped level gets the same
                                ' number as the no-access resource.
                                If chbAccessLevel.Checked = True Then

                                    rowUserTMP.Item("AccessLevel") = fnGet_AccessLevel(rowExcel("Access Level").ToString)

                                Else

                                    rowUserTMP.Item("AccessLevel") = fnGet_AccessLevel(cbAccessLevel.Text)

                                End If

                                If chbStart.Checked = True Then

                                    ' A date-only value in d/M/yyyy is at most 10 characters long,
                                    ' so a length below 11 selects the date-only pattern. Anything
                                    ' longer must match d/M/yyyy HH:mm exactly, or ParseExact
                                    ' throws and the row is marked red.
                                    If rowExcel("Valid From").ToString.Length < 11 Then
                                        rowUserTMP.Item("Start") = Date.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy", CultureInfo.InvariantCulture)
                                    Else
                                        rowUserTMP.Item("Start") = Date.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy HH:mm", CultureInfo.InvariantCulture)

                                        Dim startMinutes As Integer = CType(rowUserTMP.Item("Start"), Date).Minute
                                        ' Minutes are truncated down to a multiple of ten. For
                                        ' 14:37 the minute is 37, 10 * (37 \ 10) = 30, and
                                        ' AddMinutes(-7) gives 14:30. A minute that is already a
                                        ' multiple of ten, such as 40, is left unchanged.
                                        If startMinutes <> 10 * (startMinutes \ 10) Then
                                            rowUserTMP.Item("Start") = CType(rowUserTMP.Item("Start"), Date).AddMinutes(10 * (startMinutes \ 10) - startMinutes)
                                        End If
                                    End If

                                Else

                                    ' Without the Start or Stop selection, every new user gets the
                                    ' same dates from the two date pickers.
                                    rowUserTMP.Item("Start") = dtpStart.Value

                                End If

                                If chbStop.Checked = True Then

                                    If rowExcel("Valid Until").ToString.Length < 11 Then
                                        rowUserTMP.Item("Stop") = Date.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy", CultureInfo.InvariantCulture)
                                    Else
                                        rowUserTMP.Item("Stop") = Date.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy HH:mm", CultureInfo.InvariantCulture)
                                        Dim endMinutes As Integer = CType(rowUserTMP.Item("Stop"), Date).Minute
                                        If endMinutes <> 10 * (endMinutes \ 10) Then
                                            rowUserTMP.Item("Stop") = CType(rowUserTMP.Item("Stop"), Date).AddMinutes(10 * (endMinutes \ 10) - endMinutes)
                                        End If

                                    End If

                                Else

                                    rowUserTMP.Item("Stop") = dtpEnd.Value

                                End If

                                rowUserTMP.Item("FCard") = 0

                                ' Key Code is always read for a new user, whatever the checkbox
                                ' says. An empty or non-numeric cell throws, and the inner Catch
                                ' turns that into a red row.
                                rowUserTMP.Item("Key_Code") = CType(rowExcel("Key Code"), Integer)


                                ' Each checkbox named chbDetail... maps to a user column. Removing
                                ' the first three characters turns the checkbox name into the
                                ' column name, and the checkbox Tag holds the spreadsheet column
                                ' to read. New users get these values even when the box is
                                ' unticked.
                                For Each chbox In gbSelection.Controls.OfType(Of CheckBox)
                                    If chbox.Name.StartsWith("chbDetail") Then

                                        rowUserTMP.Item(chbox.Name.Remove(0, 3)) = rowExcel(chbox.Tag.ToString).ToString
                                    End If
                                Next

                                ' For each finger 0 to 9, a non-null F<n> cell means the
                                ' spreadsheet has data for that finger. The quality and template
                                ' come from QualityF<n> and FingerF<n>. Otherwise quality 0 and
                                ' garrNoFinger are stored, so no finger column is left unset.
                                If chbFingers.Checked Then
                                    For fInt As Int32 = 0 To 9

                                        If IsDBNull(rowExcel("F" + fInt.ToString)) = False Then
                                            rowUserTMP.Item("Q" + fInt.ToString) = rowExcel("QualityF" + fInt.ToString)
                                            rowUserTMP.Item("F" + fInt.ToString) = rowExcel("FingerF" + fInt.ToString)
                                        Else
                                            rowUserTMP.Item("Q" + fInt.ToString) = 0
                                            rowUserTMP.Item("F" + fInt.ToString) = garrNoFinger
                                        End If


                                    Next
                                Else
                                    For fInt As Int32 = 0 To 9
                                        rowUserTMP.Item("Q" + fInt.ToString) = 0
                                        rowUserTMP.Item("F" + fInt.ToString) = garrNoFinger
                                    Next
                                End If


                                ' An ID from the spreadsheet is used only when the ID or
                                ' site-user-code selection is ticked and the cell is not blank. In
                                ' every other case fnGetFreeID is called with the starting number
                                ' from txtAutoID.
                                If chbID.Checked = True OrElse chbSiteUserCode.Checked = True Then

                                    If IsDBNull(rowExcel("ID")) OrElse rowExcel("ID").ToString.TrimEnd(Chr(32)) = "" Then
                                        rowUserTMP.Item("ID") = fnGetFreeID(uID, 0)
                                    Else
                                        rowUserTMP.Item("ID") = CType(rowExcel("ID"), UInt32)
                                    End If

                                Else

                                    rowUserTMP.Item("ID") = fnGetFreeID(uID, 0)

                                End If

                                ' ID1 to ID3 are handled by one loop. The Select Case only checks
                                ' the matching checkbox: unticked stores 0 and skips to the next
                                ' index, while ticked falls through to read the column "ID" +
                                ' index. A blank cell also stores 0.
                                For iInt As Byte = 1 To 3
                                    Select Case iInt
                                        Case 1
                                            If chbID1.Checked = False Then

                                                rowUserTMP.Item("ID1") = 0

                                                Continue For
                                            End If

                                        Case 2
                                            If chbID2.Checked = False Then

                                                rowUserTMP.Item("ID2") = 0

                                                Continue For
                                            End If

                                        Case 3
                                            If chbID3.Checked = False Then

                                                rowUserTMP.Item("ID3") = 0

                                                Continue For
                                            End If
                                    End Select

                                    If IsDBNull(rowExcel("ID" + iInt.ToString)) OrElse rowExcel("ID" + iInt.ToString).ToString.TrimEnd(Chr(32)) = "" Then
                                        rowUserTMP.Item("ID" + iInt.ToString) = 0
                                    Else
                                        rowUserTMP.Item("ID" + iInt.ToString) = CType(rowExcel("ID" + iInt.ToString), UInt32)
                                    End If

                                Next

                                ' The four ID_type columns follow the same pattern. col is set
                                ' only for a ticked box, because an unticked box continues the
                                ' loop before col is read.
                                Dim col As String = ""
                                For iInt As Byte = 0 To 3

                                    Select Case iInt
                                        Case 0
                                            If chbID_type.Checked = False Then

                                                rowUserTMP.Item("ID_type") = 0

                                                Continue For
                                            Else
                                                col = "ID_type"
                                            End If

                                        Case 1
                                            If chbID_type1.Checked = False Then

                                                rowUserTMP.Item("ID_type1") = 0

                                                Continue For
                                            Else
                                                col = "ID_type" + iInt.ToString
                                            End If

                                        Case 2
                                            If chbID_type2.Checked = False Then

                                                rowUserTMP.Item("ID_type2") = 0

                                                Continue For
                                            Else
                                                col = "ID_type" + iInt.ToString
                                            End If

                                        Case 3
                                            If chbID_type3.Checked = False Then

                                                rowUserTMP.Item("ID_type3") = 0

                                                Continue For
                                            Else
                                                col = "ID_type" + iInt.ToString
                                            End If

                                    End Select

                                    If IsDBNull(rowExcel(col)) OrElse rowExcel(col).ToString.TrimEnd(Chr(32)) = "" Then
                                        rowUserTMP.Item(col) = 0
                                    Else
                                        'find index in array

                                        Dim blnFound As Boolean = False

                                        ' The stored value is the position of the text in
                                        ' gstrIDTypes_ENGLISH. If the cell equals the entry at
                                        ' index 2, the column gets the byte 2. The comparison is
                                        ' exact and case-sensitive, and text that is not found
                                        ' stores 0.
                                        For idxInt As Int32 = 0 To gstrIDTypes_ENGLISH.Count - 1

                                            If rowExcel(col).ToString = gstrIDTypes_ENGLISH(idxInt) Then

                                                rowUserTMP.Item(col) = CType(idxInt, Byte)

                                                blnFound = True

                                                Exit For

                                            End If

                                        Next

                                        If blnFound = False Then
                                            rowUserTMP.Item(col) = 0
                                        End If

                                    End If

                                Next

                            Else
                                ' An existing user is found by exact name. Quotes are doubled
                                ' because DataTable.Select reads the name inside a single-quoted
                                ' literal, so an apostrophe in a name becomes '' and does not end
                                ' the literal.
                                rowUserOld = gdtUsers.Select("Name = '" & rowExcel("User").ToString.Replace("'", "''") & "'").FirstOrDefault

                                If IsNothing(rowUserOld) Then
                                    ' A modify row whose user is not in gdtUsers is skipped
                                    ' without any colour or message. This also jumps past the
                                    ' cancel check at the bottom of the loop.
                                    Continue For
                                Else
                                    rowUserTMP.ItemArray = rowUserOld.ItemArray
                                End If

                                ' In modify mode, workgroup, department and access-level names are
                                ' looked up in their tables, and the RedBr value is stored. A
                                ' blank cell or an unknown name keeps the user's current value;
                                ' unlike the new-user path, no fallback is applied.
                                If chbWorkgroup.Checked = True Then

                                    If IsDBNull(rowExcel("Workgroup")) = False AndAlso rowExcel("Workgroup").ToString.TrimEnd(Chr(32)) <> "" Then
                                        rowTMP = gdtWorkgroups.Select("Name = '" & rowExcel("Workgroup").ToString.Replace("'", "''") & "'").FirstOrDefault
                                        If IsNothing(rowTMP) = False Then
                                            rowUserTMP.Item("Workgroup") = CType(rowTMP.Item("RedBr"), Integer)
                                        End If

                                    End If

                                End If

                                If chbDepartment.Checked = True Then

                                    If IsDBNull(rowExcel("Department")) = False AndAlso rowExcel("Department").ToString.TrimEnd(Chr(32)) <> "" Then
                                        rowTMP = gdtDepartments.Select("Name = '" & rowExcel("Department").ToString.Replace("'", "''") & "'").FirstOrDefault
                                        If IsNothing(rowTMP) = False Then
                                            rowUserTMP.Item("Department") = CType(rowTMP.Item("RedBr"), Integer)
                                        End If

                                    End If

                                End If

                                If chbAccessLevel.Checked = True Then

                                    If IsDBNull(rowExcel("Access Level")) = False AndAlso rowExcel("Access Level").ToString.TrimEnd(Chr(32)) <> "" Then

                                        Dim strAL_EXCEL_IMPORT As String = rowExcel("Access Level").ToString
                                        ' The two built-in level names are compared first, giving
                                        ' 1 and 2. Any other name must exist in gdtAL.
                                        If strAL_EXCEL_IMPORT.Equals(My.Resources.ALUnlimited) Then
                                            rowUserTMP.Item("AccessLevel") = 1

                                        ElseIf strAL_EXCEL_IMPORT.Equals(My.Resources.ALNoAccess) Then
                                            rowUserTMP.Item("AccessLevel") = 2

                                        Else
                                            rowTMP = gdtAL.Select("Name = '" & rowExcel("Access Level").ToString.Replace("'", "''") & "'").FirstOrDefault

                                            If IsNothing(rowTMP) = False Then
                                                rowUserTMP.Item("AccessLevel") = CType(rowTMP.Item("RedBr"), Integer)
                                            End If
                                        End If

                                    End If

                                End If

                                ' The date parsing and ten-minute truncation here are the same as
                                ' in the new-user path. The difference is that a blank cell keeps
                                ' the stored date.
                                If chbStart.Checked = True Then

                                    If IsDBNull(rowExcel("Valid From")) = False AndAlso rowExcel("Valid From").ToString.TrimEnd(Chr(32)) <> "" Then

                                        If rowExcel("Valid From").ToString.Length < 11 Then
                                            rowUserTMP.Item("Start") = Date.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy", CultureInfo.InvariantCulture)
                                        Else
                                            rowUserTMP.Item("Start") = Date.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy HH:mm", CultureInfo.InvariantCulture)

                                            Dim startMinutes As Integer = CType(rowUserTMP.Item("Start"), Date).Minute
                                            If startMinutes <> 10 * (startMinutes \ 10) Then
                                                rowUserTMP.Item("Start") = CType(rowUserTMP.Item("Start"), Date).AddMinutes(10 * (startMinutes \ 10) - startMinutes)
                                            End If

                                        End If

                                    End If

                                End If

                                If chbStop.Checked = True Then

                                    If IsDBNull(rowExcel("Valid Until")) = False AndAlso rowExcel("Valid Until").ToString.TrimEnd(Chr(32)) <> "" Then

                                        If rowExcel("Valid Until").ToString.Length < 11 Then
                                            rowUserTMP.Item("Stop") = Date.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy", CultureInfo.InvariantCulture)
                                        Else
                                            rowUserTMP.Item("Stop") = Date.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy HH:mm", CultureInfo.InvariantCulture)
                                            Dim endMinutes As Integer = CType(rowUserTMP.Item("Stop"), Date).Minute
                                            If endMinutes <> 10 * (endMinutes \ 10) Then
                                                rowUserTMP.Item("Stop") = CType(rowUserTMP.Item("Stop"), Date).AddMinutes(10 * (endMinutes \ 10) - endMinutes)
                                            End If


                                        End If

                                    End If

                                End If

                                ' Key Code is changed only when it is selected and the cell is not
                                ' blank.
                                If chbKey_Code.Checked = True Then

                                    If IsDBNull(rowExcel("Key Code")) = False AndAlso rowExcel("Key Code").ToString.TrimEnd(Chr(32)) <> "" Then

                                        rowUserTMP.Item("Key_Code") = CType(rowExcel("Key Code"), Integer)

                                    End If

                                End If

                                ' Unlike the new-user path, a detail column is changed only when
                                ' its checkbox is ticked and the cell is not blank, and trailing
                                ' spaces are trimmed from the value.
                                For Each chbox In gbSelection.Controls.OfType(Of CheckBox)
                                    If chbox.Name.StartsWith("chbDetail") AndAlso chbox.Checked = True Then

                                        If IsDBNull(rowExcel(chbox.Tag.ToString)) = False AndAlso rowExcel(chbox.Tag.ToString).ToString.TrimEnd(Chr(32)) <> "" Then

                                            rowUserTMP.Item(chbox.Name.Remove(0, 3)) = rowExcel(chbox.Tag.ToString).ToString.TrimEnd(Chr(32))

                                        End If

                                    End If

                                Next

                                ' A finger without spreadsheet data keeps its stored template and
                                ' quality, rather than being reset to garrNoFinger.
                                If chbFingers.Checked Then
                                    For fInt As Int32 = 0 To 9

                                        If IsDBNull(rowExcel("F" + fInt.ToString)) = False Then
                                            rowUserTMP.Item("Q" + fInt.ToString) = rowExcel("QualityF" + fInt.ToString)
                                            rowUserTMP.Item("F" + fInt.ToString) = rowExcel("FingerF" + fInt.ToString)
                                        End If

                                    Next
                                End If


                                ' A blank ID cell keeps the existing ID. No free ID is assigned
                                ' when modifying.
                                If chbID.Checked = True OrElse chbSiteUserCode.Checked = True Then

                                    If IsDBNull(rowExcel("ID")) = False AndAlso rowExcel("ID").ToString.TrimEnd(Chr(32)) <> "" Then

                                        rowUserTMP.Item("ID") = CType(rowExcel("ID"), UInt32)

                                    End If

                                End If

                                ' Here an unticked ID1 to ID3 is skipped without zeroing, so the
                                ' stored value survives.
                                For iInt As Byte = 1 To 3
                                    Select Case iInt
                                        Case 1
                                            If chbID1.Checked = False Then

                                                Continue For
                                            End If

                                        Case 2
                                            If chbID2.Checked = False Then

                                                Continue For
                                            End If

                                        Case 3
                                            If chbID3.Checked = False Then

                                                Continue For
                                            End If
                                    End Select

                                    If IsDBNull(rowExcel("ID" + iInt.ToString)) = False AndAlso rowExcel("ID" + iInt.ToString).ToString.TrimEnd(Chr(32)) <> "" Then

                                        rowUserTMP.Item("ID" + iInt.ToString) = CType(rowExcel("ID" + iInt.ToString), UInt32)

                                    End If

                                Next
                                Dim col As String = ""
                                ' col is named directly here. When a type is not found the value
                                ' still becomes 0, even in modify mode.
                                For iInt As Byte = 0 To 3

                                    Select Case iInt
                                        Case 0
                                            If chbID_type.Checked = False Then

                                                Continue For
                                            Else
                                                col = "ID_type"
                                            End If

                                        Case 1
                                            If chbID_type1.Checked = False Then

                                                Continue For
                                            Else
                                                col = "ID_type1"
                                            End If

                                        Case 2
                                            If chbID_type2.Checked = False Then

                                                Continue For
                                            Else
                                                col = "ID_type2"
                                            End If

                                        Case 3
                                            If chbID_type3.Checked = False Then

                                                Continue For
                                            Else
                                                col = "ID_type3"
                                            End If

                                    End Select
                                    If IsDBNull(rowExcel(col)) = False AndAlso rowExcel(col).ToString.TrimEnd(Chr(32)) <> "" Then

                                        'find index in array

                                        Dim blnFound As Boolean = False

                                        For idxInt As Int32 = 0 To gstrIDTypes_ENGLISH.Count - 1

                                            If rowExcel(col).ToString = gstrIDTypes_ENGLISH(idxInt) Then

                                                rowUserTMP.Item(col) = CType(idxInt, Byte)

                                                blnFound = True

                                                Exit For


                                            End If

                                        Next

                                        If blnFound = False Then
                                            rowUserTMP.Item(col) = 0
                                        End If

                                    End If

                                Next

                            End If


                            ' The message is built as the command byte 115, then 1 for add or 2
                            ' for modify, then a two-byte payload length with the low byte first,
                            ' then the compressed row bytes. The list is cleared first so nothing
                            ' from an earlier row is sent again.
                            glistMessageForServer.Clear()
                            glistMessageForServer.Add(115)
                            If blnNewUser Then
                                glistMessageForServer.Add(1)
                            Else
                                ' For a modify, the stored row and the edited copy are both passed
                                ' in before serialization.
                                fnHasChangesInDATAROW_PutNULLs(rowUserOld, rowUserTMP)
                                glistMessageForServer.Add(2)
                            End If


                            ' If serialization returns Nothing, nothing is sent for this row, and
                            ' the loop moves on with no colour change.
                            Dim b() As Byte = fnSerializeAndCompressDATAROW(rowUserTMP)

                            If IsNothing(b) = False Then

                                ' The length takes two bytes. For a 300-byte payload, 300 And &HFF
                                ' = 44 and 300 >> 8 = 1, so the bytes 44, 1 are sent. Only the low
                                ' 16 bits of the length are kept.
                                glistMessageForServer.Add(CType(b.Count And &HFF, Byte))
                                glistMessageForServer.Add(CType((b.Count >> 8) And &HFF, Byte))
                                glistMessageForServer.AddRange(b)

                                ' The flag is reset only after a successful send, and the row is
                                ' coloured gold to show it has been sent and is waiting.
                                If frmKomunikacija.fnSendCommandToServer() = True Then

                                    blnReceivedConfirmationFromServer = False
                                    dgvUsers.Rows(rowExcel("RowIndex")).DefaultCellStyle.BackColor = Color.Gold

                                    ' The deadline is set 30 * glngSekundaTick ticks after the
                                    ' current time and is compared against Now.Ticks.
                                    timeX = Now.Ticks + 30 * glngSekundaTick

                                    ' DoEvents keeps the form responsive while waiting, so other
                                    ' handlers can run and set blnReceivedConfirmationFromServer
                                    ' or blnCancel. The loop ends on confirmation, on the
                                    ' deadline, or on cancel.
                                    Do
                                        My.Application.DoEvents()

                                        If blnReceivedConfirmationFromServer = True Then Exit Do

                                    Loop While Now.Ticks <= timeX AndAlso blnCancel = False

                                    ' Running out of time without a cancel stops the whole import
                                    ' with status 8. A cancel instead falls through to the
                                    ' fnCancelOrClose check below.
                                    If Not blnReceivedConfirmationFromServer AndAlso Not blnCancel Then
                                        'dodavanjeto e neuspeshno zatoa sto ne dobilo rPLY OD SERVERAT '
                                        Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.import_poraka3, NotificationDialogType.OK, False, Nothing)
                                        frmNotif.Show(Me)
                                        Return 8

                                    End If

                                Else
                                    ' A failed send also stops the whole import, not just this
                                    ' row.
                                    Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                    frmNotif.Show(Me)
                                    Return 8
                                End If
                            End If

                        End If

                    Catch ex As Exception

                        ' A cancel or close is checked first, so a row that failed because of one
                        ' returns 5 and is not marked red. Otherwise the exception text replaces
                        ' the row's Action cell and the row turns red.
                        If fnCancelOrClose(5) Then Return 5

                        dgvUsers.Rows(rowExcel("RowIndex")).Cells(My.Resources.Action).Value = ex.Message
                        dgvUsers.Rows(rowExcel("RowIndex")).DefaultCellStyle.BackColor = Color.Red

                    End Try

                    ' This check runs once per processed row, so a cancel takes effect between
                    ' rows.
                    If fnCancelOrClose(5) Then Return 5

                Next

            End If

            ' The import is reported finished even if some rows were marked red.
            Return 9

        Catch ex As Exception
            ' This catch handles errors raised outside the per-row Try, such as a bad txtAutoID
            ' value or a missing RowIndex while colouring a row in the inner Catch.
            If fnCancelOrClose(5) Then Return 5

            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnUsers_IMPORT" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show(Me)
            Return 8
        End Try
    End Function

    ''' <summary>
    ''' Turns an access-level name into the number stored in the user row. The two built-in resource
    ''' names give 1 and 2. Any other name is looked up in gdtAL and its RedBr value is returned.
    ''' The string is passed ByRef but is not changed.
    ''' </summary>
    Private Function fnGet_AccessLevel(ByRef strAL As String) As Int32
        Try

            ' Select Case compares strings using the project's Option Compare setting. The two
            ' resource names are checked before the table, so a gdtAL entry with either name is
            ' never reached.
            Select Case strAL

                Case My.Resources.ALUnlimited
                    Return 1

                Case My.Resources.ALNoAccess
                    Return 2

                Case Else
                    rowTMP = gdtAL.Select("Name = '" & strAL.Replace("'", "''") & "'").FirstOrDefault
                    If IsNothing(rowTMP) = False Then
                        Return CType(rowTMP.Item("RedBr"), Integer)
                    Else
                        ' An unknown name, or any exception below, returns 2, the same value as
                        ' the no-access resource, so a failed lookup never produces an unknown
                        ' level number.
                        Return 2

                    End If

            End Select

        Catch ex As Exception

            Return 2

        End Try

    End Function

End Class
