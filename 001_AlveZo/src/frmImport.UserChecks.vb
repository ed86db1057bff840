' Validates each row of the imported spreadsheet table dtExcel against the existing users in
' gdtUsers and decides an action text for it (add, skip, modify or rejected), showing progress in
' pbUsers and one result line per user in dgvUsers. fnUsers_CHECK walks rows and columns and hands
' each non-key column to a per-column check. Those checks share the current row, cell text and
' action with it through form-level fields: rowExcel, strWorkingString, strAction, blnNewUser and
' rowUserOriginal. The cancel or close request is polled after every column and every row, so an
' import can stop part-way with result 2.
Partial Public Class frmImport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns 2 when fnCancelOrClose(2) reports a stop, 8 after an unexpected error has been
    ''' shown, and otherwise 9. It also returns 9 without touching any row when chbName is
    ''' unchecked.
    ''' </summary>
    Private Function fnUsers_CHECK() As Byte
        Try
            If chbName.Checked = True Then
                If chbAutoAssignID.Checked = True Then
                    ' Rebuilt from scratch on every run so it reflects the current gdtUsers. Each
                    ' user's ID is added unconditionally, but ID1 to ID3 only when nonzero; for
                    ' example ID=5, ID1=0, ID2=12, ID3=0 adds 5 and 12.
                    listIDs.Clear()
                    For Each rowTMP In gdtUsers.Rows
                        listIDs.Add(CType(rowTMP.Item("ID"), UInt32))
                        Dim uintID1 As UInt32 = rowTMP.Item("ID1")
                        If uintID1 <> 0 Then
                            listIDs.Add(uintID1)
                        End If
                        Dim uintID2 As UInt32 = rowTMP.Item("ID2")
                        If uintID2 <> 0 Then
                            listIDs.Add(uintID2)
                        End If
                        Dim uintID3 As UInt32 = rowTMP.Item("ID3")
                        If uintID3 <> 0 Then
                            listIDs.Add(uintID3)
                        End If
                    Next
                End If

                ' These persist across all rows of one run, so a "to all" answer in the
                ' confirmation dialog applies to every later row.
                Dim blnOverwriteAll As Boolean = False
                Dim blnSkipAll As Boolean = False
                pbUsers.Value = 0
                ' The bar is advanced at the start of every row, including rows later ignored for
                ' a blank user, so it reaches Maximum exactly at the end.
                pbUsers.Maximum = dtExcel.Rows.Count
                For Each rowExcel In dtExcel.Rows
                    Try
                        pbUsers.Value += 1

                        ' Rows whose User cell is null or blank after cleaning get no action, no
                        ' grid line and no RowIndex.
                        If IsDBNull(rowExcel.Item("User")) = False Then
                            ' Double quotes and apostrophes become spaces and trailing spaces are
                            ' dropped, which keeps the quoted filter expression below well-formed;
                            ' for example `Anna "B" ` becomes `Anna  B`. Leading spaces are kept.
                            strWorkingString = rowExcel.Item("User").ToString.Replace(Chr(34), Chr(32)).Replace("'"c, Chr(32)).TrimEnd(Chr(32))

                            If strWorkingString <> "" Then
                                ' Exact name lookup among existing users; FirstOrDefault yields
                                ' Nothing when no user has this name.
                                rowUserOriginal = gdtUsers.Select("Name = '" & strWorkingString & "'").FirstOrDefault


                                ' These are only defaults: any column check may overwrite
                                ' strAction. MODIFY can only come from a check, because this step
                                ' sets just ADD or SKIP.
                                If IsNothing(rowUserOriginal) = True Then
                                    blnNewUser = True
                                    strAction = My.Resources.Resources.importAction_ADD
                                Else
                                    blnNewUser = False
                                    strAction = My.Resources.Resources.importAction_SKIP
                                End If

                                rowExcel.Item("NewUser") = blnNewUser

                                ' Reset for every row and handed to the ID and site/user code
                                ' checks; the rejection rule after the column loop reads them.
                                Dim blnIdExists As Boolean = False
                                Dim blnSiteCodeExists As Boolean = False
                                Dim blnUserCodeExists As Boolean = False
                                Dim uintSiteCode As UInt32 = 0
                                Dim uintUserCode As UInt32 = 0

                                ' Columns are visited in table order, and the first check that
                                ' returns False ends the loop for this row. strAction then keeps
                                ' whatever that check set, so later columns are not examined.
                                For Each dataColumn As DataColumn In dtExcel.Columns

                                    ' A cell counts as empty when it is DBNull or only spaces; an
                                    ' empty cell reaches the checks as "", and a filled one as its
                                    ' untrimmed text.
                                    blnIsEmptyCell = IsDBNull(rowExcel.Item(dataColumn.ColumnName)) = True OrElse rowExcel.Item(dataColumn.ColumnName).ToString.TrimEnd(Chr(32)) = ""
                                    If blnIsEmptyCell = False Then
                                        strWorkingString = rowExcel.Item(dataColumn.ColumnName).ToString
                                    Else
                                        strWorkingString = ""
                                    End If

                                    ' Column names are matched case-insensitively. Columns not
                                    ' listed here, such as NewUser, RowIndex or the action column,
                                    ' fall through without a check.
                                    Select Case dataColumn.ColumnName.ToUpper
                                        Case "USER"
                                            If Not fnCHECK_Name() Then
                                                Exit For
                                            End If

                                        Case "ID", "ID1", "ID2", "ID3"
                                            If Not fnCHECK_ID(blnIdExists, dataColumn.ColumnName.ToUpper) Then
                                                Exit For
                                            End If

                                        Case "ID_TYPE", "ID_TYPE1", "ID_TYPE2", "ID_TYPE3"
                                            If Not fnCHECK_IDTYPE(dataColumn.ColumnName) Then
                                                Exit For
                                            End If

                                        Case "SITE CODE", "USER CODE"
                                            If Not fnCHECK_SiteUserCode(dataColumn.ColumnName, blnSiteCodeExists, blnUserCodeExists, uintSiteCode, uintUserCode) Then
                                                Exit For
                                            End If

                                        Case "KEY CODE"
                                            If Not fnCHECK_KeyCode() Then
                                                Exit For
                                            End If

                                        Case "DEPARTMENT"
                                            If Not fnCHECK_Department() Then
                                                Exit For
                                            End If

                                        Case "ACCESS LEVEL"
                                            If Not fnCHECK_AccessLevel() Then
                                                Exit For
                                            End If

                                        Case "WORKGROUP"
                                            If Not fnCHECK_Workgroup() Then
                                                Exit For
                                            End If

                                        Case "VALID FROM"
                                            If Not fnCHECK_ValidFrom() Then
                                                Exit For
                                            End If

                                        Case "VALID UNTIL"
                                            If Not fnCHECK_ValidUntil() Then
                                                Exit For
                                            End If

                                        ' Each detail column passes its own checkbox and a length
                                        ' limit: 30 for employee ID, job title and phone numbers,
                                        ' 50 for e-mails and detail 1 to 5, 250 for addresses and
                                        ' 10 for blood group.
                                        Case "EMPLOYEE ID"
                                            If Not fnCHECK_UserDetails(chbDetail1, 30) Then
                                                Exit For
                                            End If

                                        Case "JOB TITLE"
                                            If Not fnCHECK_UserDetails(chbDetail2, 30) Then
                                                Exit For
                                            End If

                                        Case "WORK PHONE"
                                            If Not fnCHECK_UserDetails(chbDetail4, 30) Then
                                                Exit For
                                            End If

                                        Case "WORK MOBILE"
                                            If Not fnCHECK_UserDetails(chbDetail5, 30) Then
                                                Exit For
                                            End If

                                        Case "WORK FAX"
                                            If Not fnCHECK_UserDetails(chbDetail6, 30) Then
                                                Exit For
                                            End If

                                        Case "HOME PHONE"
                                            If Not fnCHECK_UserDetails(chbDetail10, 30) Then
                                                Exit For
                                            End If

                                        Case "PRIVATE MOBILE"
                                            If Not fnCHECK_UserDetails(chbDetail11, 30) Then
                                                Exit For
                                            End If

                                        Case "WORK EMAIL"
                                            If Not fnCHECK_UserDetails(chbDetail3, 50) Then
                                                Exit For
                                            End If

                                        Case "PERSONAL EMAIL"
                                            If Not fnCHECK_UserDetails(chbDetail9, 50) Then
                                                Exit For
                                            End If

                                        Case "DETAIL 1"
                                            If Not fnCHECK_UserDetails(chbDetail13, 50) Then
                                                Exit For
                                            End If

                                        Case "DETAIL 2"
                                            If Not fnCHECK_UserDetails(chbDetail14, 50) Then
                                                Exit For
                                            End If

                                        Case "DETAIL 3"
                                            If Not fnCHECK_UserDetails(chbDetail15, 50) Then
                                                Exit For
                                            End If

                                        Case "DETAIL 4"
                                            If Not fnCHECK_UserDetails(chbDetail16, 50) Then
                                                Exit For
                                            End If

                                        Case "DETAIL 5"
                                            If Not fnCHECK_UserDetails(chbDetail17, 50) Then
                                                Exit For
                                            End If

                                        Case "WORK ADDRESS"
                                            If Not fnCHECK_UserDetails(chbDetail7, 250) Then
                                                Exit For
                                            End If

                                        Case "HOME ADDRESS"
                                            If Not fnCHECK_UserDetails(chbDetail12, 250) Then
                                                Exit For
                                            End If

                                        Case "BLOOD GROUP"
                                            If Not fnCHECK_UserDetails(chbDetail8, 10) Then
                                                Exit For
                                            End If

                                        Case "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F0"
                                            If Not fnCHECK_Fingers(dataColumn.ColumnName) Then
                                                Exit For
                                            End If

                                    End Select

                                    ' Polled after every column, so a long row can be abandoned
                                    ' mid-way; the remaining rows are then left without an action.
                                    If fnCancelOrClose(2) Then
                                        Return 2
                                    End If
                                Next

                                ' A new, not yet rejected user without any ID must have both a
                                ' site code and a user code unless chbAutoAssignID is checked. For
                                ' example, a site code with no user code and auto-assign off gives
                                ' a rejected action with the import_poraka30 text.
                                If blnNewUser = True AndAlso strAction.StartsWith(My.Resources.Resources.importAction_REJECTED) = False AndAlso blnIdExists = False Then
                                    If blnSiteCodeExists = False OrElse blnUserCodeExists = False Then
                                        If chbAutoAssignID.Checked = False Then
                                            strAction = My.Resources.Resources.importAction_REJECTED & " " & My.Resources.Resources.import_poraka30
                                        End If
                                    End If
                                End If

                                ' Only existing users whose checks chose MODIFY are confirmed, and
                                ' only until the user picks overwrite-all.
                                If blnNewUser = False AndAlso strAction.StartsWith(My.Resources.Resources.importAction_MODIFY) = True AndAlso blnOverwriteAll = False Then
                                    If blnSkipAll = True Then
                                        strAction = My.Resources.Resources.importAction_SKIP
                                    Else
                                        ' The prompt text must be set before ShowDialog because
                                        ' frmYesNoToAll displays gstrYesNoToAllInfo.
                                        gstrYesNoToAllInfo = My.Resources.Resources.import_poraka29 & rowUserOriginal.Item("Name").ToString & " ?"
                                        ' Abort skips this row and every later one, No skips only
                                        ' this row, and OK keeps MODIFY here and for all later
                                        ' rows. Any other result keeps MODIFY for this row only.
                                        Select Case frmYesNoToAll.ShowDialog()
                                            Case DialogResult.Abort
                                                strAction = My.Resources.Resources.importAction_SKIP
                                                blnSkipAll = True
                                            Case DialogResult.No
                                                strAction = My.Resources.Resources.importAction_SKIP
                                            Case DialogResult.OK
                                                blnOverwriteAll = True
                                        End Select
                                    End If
                                End If

                                ' The action column is addressed by a resource string rather than
                                ' a fixed name.
                                rowExcel.Item(My.Resources.Resources.Action) = strAction
                                dgvUsers.Rows.Add(rowExcel.Item("User").ToString, rowExcel.Item(My.Resources.Resources.Action).ToString)
                                ' RowIndex ties the spreadsheet row to its line in dgvUsers; it is
                                ' RowCount - 1 because the line was just appended.
                                rowExcel.Item("RowIndex") = dgvUsers.RowCount - 1
                                dgvUsers.FirstDisplayedScrollingRowIndex = dgvUsers.RowCount - 1
                            End If
                        End If

                        ' Also reached for rows skipped for a blank user, so cancel is honoured
                        ' even when no columns were checked.
                        If fnCancelOrClose(2) Then
                            Return 2
                        End If
                    Catch ex As Exception
                        dgvUsers.Rows.Add(My.Resources.Resources.strError, ex.Message)
                        rowExcel.Item("RowIndex") = dgvUsers.RowCount - 1
                    End Try
                Next
            End If

            Return 9

        Catch ex As Exception
            ' A failure while a stop is requested returns 2 silently; otherwise the notification
            ' is shown modeless with this form as owner.
            If fnCancelOrClose(2) Then
                Return 2
            Else
                Dim frmPoraka As New frmNotification(NotificationType.information, My.Resources.Resources.import_poraka3 & vbNewLine & "fnUsers_CHECK" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
                frmPoraka.Show(Me)
                Return 8
            End If
        End Try
    End Function




    ''' <summary>
    ''' Re-cleans the User cell, rejects names longer than 40 characters and names that occur more
    ''' than once in dtExcel. It returns False to stop the column loop with strAction set to the
    ''' reason.
    ''' </summary>
    Private Function fnCHECK_Name() As Boolean
        Try
            ' strWorkingString holds the raw cell text here, so the cleaning done in the row loop
            ' is repeated on it.
            strWorkingString = strWorkingString.Replace(Chr(34), Chr(32)).Replace("'"c, Chr(32)).TrimEnd(Chr(32))
            If strWorkingString.Length > 40 Then
                strAction = My.Resources.Resources.importAction_REJECTED & " " & My.Resources.Resources.import_poraka10
                Return False
            End If
            ' The cleaned name is written back before the duplicate search. Rows checked earlier
            ' are compared by their cleaned names, and later rows by their raw text.
            rowExcel.Item("User") = strWorkingString

            ' The current row always matches itself, so more than one hit means a duplicate.
            ' Example: if rows 1 and 3 both hold "Ann", both are rejected. If row 3 holds "Ann "
            ' instead, row 1 sees one match and passes, and only row 3 is rejected.
            If dtExcel.Select("User = '" & strWorkingString & "'").Length > 1 Then
                strAction = My.Resources.Resources.importAction_REJECTED & " " & My.Resources.Resources.import_poraka31
                Return False
            End If

            Return True

        Catch ex As Exception
            ' On an exception the action becomes a label plus the exception message rather than a
            ' text starting with the rejected marker.
            strAction = "fnName_CHECK >> " & ex.Message
            Return False
        End Try

    End Function


End Class
