Imports System.IO
Imports DesktopReader

''' <summary>
''' The members of frmUsers its other files call and nobody held: the user list and its filter, the
''' new/change/cancel/delete buttons (115/1, 115/2, 115/3 as frmImport and btnRenewAccess frame them),
''' the text log (115/&amp;H57, 115/&amp;H58), the rolling code reset (115/&amp;H83), photo, IDs and the desk
''' reader controls.
''' </summary>
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The group the form opens on (the constructor's first argument): 0 users.
    ''' </summary>
    Friend Enum subUserMode
        ''' <summary>
        ''' Normal is 0, the value that the user-group branches in fnUserInGroup, subLoadUsers and
        ''' subFillUserRow test UserGroupType against.
        ''' </summary>
        Normal = 0
    End Enum

#Region "Users list"

    ''' <summary>
    ''' True when the row belongs to this form's group: users have FCard 0 (86 single entry), T&amp;A
    ''' and function cards the Tag of one of their radio buttons.
    ''' </summary>
    Private Function fnUserInGroup(ByVal dr As DataRow) As Boolean
        ' A DBNull FCard makes CInt throw here. During subLoadUsers that exception ends the whole
        ' load in its Catch, so the rows after it are not listed.
        Dim intFCard As Integer = CInt(dr("FCard"))
        Select Case UserGroupType
            Case 0
                ' 86 is the value subFillUserRow writes when single entry is checked, so
                ' single-entry users stay in the plain user group beside FCard 0.
                Return intFCard = 0 OrElse intFCard = 86
            Case 1
                ' A T&A row belongs here when any radio button in flpTA carries its FCard as Tag.
                ' CInt of a missing Tag gives 0.
                Return flpTA.Controls.OfType(Of RadioButton)().Any(Function(rb) CInt(rb.Tag) = intFCard)
            Case 2
                Return flpFunction.Controls.OfType(Of RadioButton)().Any(Function(rb) CInt(rb.Tag) = intFCard)
            Case Else
                ' Any other group type shows every row, with no FCard check.
                Return True
        End Select
    End Function

    ''' <summary>
    ''' True when the row passes every criterion set in stUsersFilter (frmUsersFilter).
    ''' </summary>
    Private Function fnUserPassesFilter(ByVal dr As DataRow) As Boolean
        ' The criteria are joined by AND: the first one that fails returns False and the rest are
        ' not read.
        If stUsersFilter.blnAccessLevel AndAlso CInt(dr("AccessLevel")) <> stUsersFilter.intAccessLevel Then Return False
        ' A row with no department fails an active department filter instead of throwing on CInt.
        If stUsersFilter.blnDepartment AndAlso (IsDBNull(dr("Department")) OrElse CInt(dr("Department")) <> stUsersFilter.intDepartment) Then Return False
        If stUsersFilter.blnWorkgroup AndAlso CInt(dr("Workgroup")) <> stUsersFilter.intWorkgroup Then Return False
        ' Only the date parts are compared, so times of day never matter.
        If stUsersFilter.blnValidityStartFilter Then
            ' With StartAfter True, rows starting on or after the filter date are kept; with
            ' False, only earlier ones are kept. Example: filter date the 10th and a row starting
            ' the 10th at 14:00 gives 10th >= 10th = True, which is kept when StartAfter is True
            ' and dropped when it is False.
            If stUsersFilter.blnValidityStartAfter <> (CDate(dr("Start")).Date >= stUsersFilter.dateValidStartDate.Date) Then Return False
        End If
        If stUsersFilter.blnValidityEndFilter Then
            ' Same rule for the end date. subResetUsersFilter defaults EndAfter to False, which
            ' keeps rows ending before the date once the flag is switched on.
            If stUsersFilter.blnValidityEndAfter <> (CDate(dr("Stop")).Date >= stUsersFilter.dateValidityEndDate.Date) Then Return False
        End If
        If stUsersFilter.blnAPBFilter AndAlso CBool(dr("APB")) <> stUsersFilter.blnAPB Then Return False
        ' FCard 86 marks single entry. blnSingle True keeps only those rows, False keeps only the
        ' others.
        If stUsersFilter.blnSingleFilter AndAlso (CInt(dr("FCard")) = 86) <> stUsersFilter.blnSingle Then Return False
        ' Text criteria are case-insensitive substring matches. The filter's Detail1 to Detail5
        ' map to the columns Detail13 to Detail17.
        If stUsersFilter.blnUserName AndAlso Not fnTextContains(dr("Name"), stUsersFilter.strUserName) Then Return False
        If stUsersFilter.blnJobTitle AndAlso Not fnTextContains(dr("Detail2"), stUsersFilter.strJobTitle) Then Return False
        If stUsersFilter.blnBlood AndAlso Not fnTextContains(dr("Detail8"), stUsersFilter.strBlood) Then Return False
        If stUsersFilter.blnDetail1 AndAlso Not fnTextContains(dr("Detail13"), stUsersFilter.strDetail1) Then Return False
        If stUsersFilter.blnDetail2 AndAlso Not fnTextContains(dr("Detail14"), stUsersFilter.strDetail2) Then Return False
        If stUsersFilter.blnDetail3 AndAlso Not fnTextContains(dr("Detail15"), stUsersFilter.strDetail3) Then Return False
        If stUsersFilter.blnDetail4 AndAlso Not fnTextContains(dr("Detail16"), stUsersFilter.strDetail4) Then Return False
        If stUsersFilter.blnDetail5 AndAlso Not fnTextContains(dr("Detail17"), stUsersFilter.strDetail5) Then Return False
        Return True
    End Function

    Private Function fnTextContains(ByVal objValue As Object, ByVal strPart As String) As Boolean
        ' The match uses the current culture with case ignored, so "ana" finds "Ana" and "DIANA".
        Return objValue.ToString.IndexOf(strPart, StringComparison.CurrentCultureIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Fills the grid (Tag = RedBr) and the two search lists from gdtUsers: the rows of this form's
    ''' group that pass stUsersFilter. The Filter button turns red while a filter is set.
    ''' </summary>
    Private Sub subLoadUsers()
        Try
            ' blnFormLoaded is held False while the grid and search lists are cleared and
            ' refilled, since that raises selection events. The previous value is kept in
            ' blnLoaded.
            Dim blnLoaded As Boolean = blnFormLoaded
            blnFormLoaded = False
            dgvUsers.Rows.Clear()
            cboxSearch.Items.Clear()
            cboxSearchByID.Items.Clear()

            For Each dr As DataRow In gdtUsers.Rows
                ' Rows marked Deleted are skipped because reading their fields throws
                ' DeletedRowInaccessibleException.
                If dr.RowState = DataRowState.Deleted Then Continue For
                If Not fnUserInGroup(dr) Then Continue For
                ' The stUsersFilter criteria apply only to the plain user group. T&A and function
                ' cards are listed unfiltered.
                If UserGroupType = 0 AndAlso Not fnUserPassesFilter(dr) Then Continue For

                Dim dgvRowUser As New DataGridViewRow
                dgvRowUser.CreateCells(dgvUsers)
                dgvRowUser.Cells(0).Value = dr("Name").ToString
                ' The Tag keeps RedBr as text. The search, text-log and other lookups convert it
                ' back and call gdtUsers.Rows.Find, which needs RedBr to be the table's primary
                ' key.
                dgvRowUser.Tag = dr("RedBr").ToString
                dgvUsers.Rows.Add(dgvRowUser)

                ' Names are added as they come, so a duplicate name appears twice. cboxSearch then
                ' jumps to the first grid row holding it.
                cboxSearch.Items.Add(dr("Name").ToString)
                For Each strCol As String In {"ID", "ID1", "ID2", "ID3"}
                    ' An ID of 0 counts as an unused slot and is not offered in the ID search.
                    ' CUInt throws on a DBNull or negative value.
                    If CUInt(dr(strCol)) <> 0 Then cboxSearchByID.Items.Add(dr(strCol).ToString)
                Next
            Next

            ' The button turns red only when a criterion's flag is on. Filter text without its
            ' flag does not count.
            btnFilter.ForeColor = If(fnFilterIsSet(), Color.Red, SystemColors.ControlText)
            ' The title shows listed rows over all rows of gdtUsers, including other groups and
            ' deleted rows. Example: 12 users listed from 40 rows gives "…12 / 40".
            Me.Text = My.Resources.UsersTitle & dgvUsers.Rows.Count.ToString & " / " & gdtUsers.Rows.Count.ToString
            ' The flag is set before the first cell is selected, so the selection below is handled
            ' like a normal user selection.
            blnFormLoaded = True
            ' With rows present, the first user becomes current.
            If dgvUsers.Rows.Count > 0 Then
                dgvUsers.CurrentCell = dgvUsers(0, 0)
            End If
            ' CellEnter is called directly so the edit controls are refreshed even when the grid
            ' is empty or the current cell did not change.
            dgvUsers_CellEnter(dgvUsers, Nothing)
            If Not blnLoaded Then blnFormLoaded = True
        Catch ex As Exception
            ' The flag is restored in the Catch so a failed load does not leave the form in its
            ' loading state.
            blnFormLoaded = True
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Function fnFilterIsSet() As Boolean
        ' A criterion counts only through its bln flag. intAccessLevel or the text fields alone
        ' change nothing.
        Return stUsersFilter.blnAccessLevel OrElse stUsersFilter.blnDepartment OrElse stUsersFilter.blnWorkgroup OrElse
            stUsersFilter.blnValidityStartFilter OrElse stUsersFilter.blnValidityEndFilter OrElse stUsersFilter.blnAPBFilter OrElse
            stUsersFilter.blnSingleFilter OrElse stUsersFilter.blnUserName OrElse stUsersFilter.blnJobTitle OrElse stUsersFilter.blnBlood OrElse
            stUsersFilter.blnDetail1 OrElse stUsersFilter.blnDetail2 OrElse stUsersFilter.blnDetail3 OrElse stUsersFilter.blnDetail4 OrElse stUsersFilter.blnDetail5
    End Function

    ''' <summary>
    ''' Clears every criterion of stUsersFilter.
    ''' </summary>
    Private Sub subResetUsersFilter()
        ' isChanged is cleared too, so a later filter dialog starts from no change.
        stUsersFilter.isChanged = False
        stUsersFilter.blnAccessLevel = False : stUsersFilter.intAccessLevel = 0 : stUsersFilter.strAccessLevelName = ""
        stUsersFilter.blnDepartment = False : stUsersFilter.intDepartment = 0 : stUsersFilter.strDepartmentName = ""
        stUsersFilter.blnWorkgroup = False : stUsersFilter.intWorkgroup = 0 : stUsersFilter.strWorkgroupName = ""
        ' StartAfter defaults to True and the dates to now. These values matter only once the
        ' matching filter flag is set.
        stUsersFilter.blnValidityStartFilter = False : stUsersFilter.blnValidityStartAfter = True : stUsersFilter.dateValidStartDate = Now
        stUsersFilter.blnValidityEndFilter = False : stUsersFilter.blnValidityEndAfter = False : stUsersFilter.dateValidityEndDate = Now
        stUsersFilter.blnAPBFilter = False : stUsersFilter.blnAPB = False
        stUsersFilter.blnSingleFilter = False : stUsersFilter.blnSingle = False
        stUsersFilter.blnUserName = False : stUsersFilter.strUserName = ""
        stUsersFilter.blnJobTitle = False : stUsersFilter.strJobTitle = ""
        stUsersFilter.blnBlood = False : stUsersFilter.strBlood = ""
        stUsersFilter.blnDetail1 = False : stUsersFilter.strDetail1 = ""
        stUsersFilter.blnDetail2 = False : stUsersFilter.strDetail2 = ""
        stUsersFilter.blnDetail3 = False : stUsersFilter.strDetail3 = ""
        stUsersFilter.blnDetail4 = False : stUsersFilter.strDetail4 = ""
        stUsersFilter.blnDetail5 = False : stUsersFilter.strDetail5 = ""
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' isChanged is cleared before the dialog, so the grid is reloaded only when the dialog
        ' sets it again.
        stUsersFilter.isChanged = False
        Dim frmFilter As New frmUsersFilter
        frmFilter.ShowDialog(Me)
        If stUsersFilter.isChanged Then subLoadUsers()
        ' The button layout returns to the form-load state whether or not the list changed.
        subButtonsVisibility(stButtonPressed.formLoad)
    End Sub

    Private Sub btnClearFilters_Click(sender As Object, e As EventArgs) Handles btnClearFilters.Click
        subResetUsersFilter()
        ' The reload rebuilds the grid, search lists, title and Filter button colour from the
        ' cleared filter.
        subLoadUsers()
        subButtonsVisibility(stButtonPressed.formLoad)
    End Sub

    ''' <summary>
    ''' Picking a name (or an ID) in the search boxes moves the grid to that user.
    ''' </summary>
    Private Sub cboxSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxSearch.SelectedIndexChanged
        ' SelectedIndex is -1 when the box text is cleared or typed, and then nothing moves.
        If cboxSearch.SelectedIndex < 0 Then Return
        For Each dgvRow As DataGridViewRow In dgvUsers.Rows
            ' This is an exact, case-sensitive name compare, and the first equal row wins.
            If dgvRow.Cells(0).Value.ToString = cboxSearch.Text Then
                dgvUsers.CurrentCell = dgvRow.Cells(0)
                Exit For
            End If
        Next
    End Sub

    Private Sub cboxSearchByID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxSearchByID.SelectedIndexChanged
        If cboxSearchByID.SelectedIndex < 0 Then Return
        Dim strID As String = cboxSearchByID.Text
        For Each dgvRow As DataGridViewRow In dgvUsers.Rows
            ' The grid row's Tag is turned back into RedBr and looked up, so the ID comparison
            ' uses the stored row and not the edit boxes.
            Dim dr As DataRow = gdtUsers.Rows.Find(CInt(dgvRow.Tag))
            ' All four ID columns are compared as text. The first user holding the ID is selected
            ' even if another user holds it too.
            If dr IsNot Nothing AndAlso {"ID", "ID1", "ID2", "ID3"}.Any(Function(c) dr(c).ToString = strID) Then
                dgvUsers.CurrentCell = dgvRow.Cells(0)
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "New, change, cancel, delete"

    ''' <summary>
    ''' First click: an empty user to fill in (the button reads Save). Second click: the checks, then
    ''' the new row is sent to the server as 115/1; the server's 115/1 adds it to the list.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Try
            ' The button text tells which click this is: any text other than Save starts an add,
            ' and Save finishes it.
            If btnNew.Text <> My.Resources.Save Then
                ' blnAddingUser makes subObrabotiUSB_WriteFinger_CheckID compare a card against
                ' the unsaved ID boxes and not the selected row.
                blnAddingUser = True
                subClearUserControls()
                btnNew.Text = My.Resources.Save
                subButtonsVisibility(stButtonPressed.NewUser)
                tabUsers.SelectedTab = tabBasic
                Me.ActiveControl = txtName
                Return
            End If

            ' When a check fails, the form stays in add mode with the button still reading Save,
            ' so the operator can correct and retry.
            If Not fnCheckUserValues(True) Then Return

            ' NewRow returns a detached row with gdtUsers' columns. It is not added to the table
            ' here.
            Dim rowNew As DataRow = gdtUsers.NewRow
            subFillUserRow(rowNew)
            ' When the send fails, the form stays in add mode and the typed values are kept.
            If fnSendUserRow(1, rowNew) Then
                blnAddingUser = False
                btnNew.Text = My.Resources.NewUser
                subButtonsVisibility(stButtonPressed.SaveNewUser)
                btnNew.Visible = True
                ' After a successful send, the edit controls show the selected grid row again
                ' until the server's answer changes the list.
                dgvUsers_CellEnter(dgvUsers, Nothing)
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' First click: the selected user can be edited (the button reads Save). Second click: the
    ''' checks, then only the changed columns (the rest DBNull) are sent as 115/2.
    ''' </summary>
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        Try
            ' With no user selected, neither click does anything.
            If rowUserSelected Is Nothing Then Return
            If btnChange.Text <> My.Resources.Save Then
                btnChange.Text = My.Resources.Save
                subButtonsVisibility(stButtonPressed.EditExistingUser)
                Return
            End If

            If Not fnCheckUserValues(False) Then Return

            Dim rowEdited As DataRow = gdtUsers.NewRow
            ' The copy starts from the stored values, so columns this group type does not edit
            ' keep their current content.
            rowEdited.ItemArray = rowUserSelected.ItemArray
            subFillUserRow(rowEdited)
            ' When nothing differs, no message is sent, but the edit mode still ends below.
            If fnHasChangesInDATAROW_PutNULLs(rowUserSelected, rowEdited) Then
                ' RedBr is equal in both rows, so it is written back after the compare to name the
                ' user in the message.
                rowEdited("RedBr") = rowUserSelected("RedBr")
                ' When the send fails, the button keeps reading Save and the edits stay on screen.
                If Not fnSendUserRow(2, rowEdited) Then Return
            End If
            btnChange.Text = My.Resources.frmUsers_btnChange_Text
            subButtonsVisibility(stButtonPressed.SaveExistingUser)
            ' Change is offered only while the grid has rows.
            btnChange.Visible = dgvUsers.RowCount > 0
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        subButtonsVisibility(stButtonPressed.Cancel)
        ' While an enrolment runs (lblTime visible), Cancel only goes through
        ' subButtonsVisibility. The edit mode and button texts are left as they are.
        If lblTime.Visible Then Return
        blnAddingUser = False
        btnNew.Text = My.Resources.NewUser
        btnChange.Text = My.Resources.frmUsers_btnChange_Text
        ' The stored values are reloaded, which drops any unsaved edits.
        dgvUsers_CellEnter(dgvUsers, Nothing)
    End Sub

    ''' <summary>
    ''' After the operator confirms, 115/3 with the user's RedBr; the server's 115/3 takes the row out
    ''' of the list.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            ' A selected row with an empty grid is also refused.
            If rowUserSelected Is Nothing OrElse dgvUsers.RowCount = 0 Then Return
            Dim frmQuestion As New frmNotification(NotificationType.question, My.Resources.strUserDeleteWarning & vbCrLf & rowUserSelected("Name").ToString, NotificationDialogType.Yes_No, False, Nothing)
            If frmQuestion.ShowDialog(Me) <> DialogResult.Yes Then Return

            ' The delete message has no length field: 115, 3, then RedBr as four bytes in machine
            ' order. On little-endian Windows, RedBr 7 is sent as 07 00 00 00.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(115)
            glistMessageForServer.Add(3)
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowUserSelected("RedBr"))))
            If frmKomunikacija.fnSendCommandToServer() Then
                ' The grid is not changed here. The row leaves the list only through the server's
                ' answer.
                subButtonsVisibility(stButtonPressed.DeleteUser)
            Else
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' The checks before a user is sent: a name, no name already held by another user, the same
    ''' card twice in one user (frmUsers.ChecksAndButtons), the key code (frmUsers.ChecksAndButtons).
    ''' </summary>
    Private Function fnCheckUserValues(ByVal blnNewUser As Boolean) As Boolean
        ' The name is trimmed, so a name of only spaces counts as empty.
        Dim strName As String = txtName.Text.Trim
        If strName = "" Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.EnterUserName, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show(Me)
            tabUsers.SelectedTab = tabBasic
            Me.ActiveControl = txtName
            Return False
        End If
        ' When editing, the user's own row is excluded so that keeping the same name passes.
        ' Example: for RedBr 7 named Ana the expression becomes "Name = 'Ana' AND RedBr <> 7".
        Dim strOther As String = If(blnNewUser OrElse rowUserSelected Is Nothing, "", " AND RedBr <> " & rowUserSelected("RedBr").ToString)
        ' Single quotes are doubled to escape them in the DataTable.Select expression. Case
        ' sensitivity follows the table's CaseSensitive setting, and rows marked deleted are not
        ' searched.
        If gdtUsers.Select("Name = '" & strName.Replace("'", "''") & "'" & strOther).Length > 0 Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.NameExists, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show(Me)
            tabUsers.SelectedTab = tabBasic
            Me.ActiveControl = txtName
            Return False
        End If
        ' The checks run in order and stop at the first failure. The duplicate-card check comes
        ' before the key-code check.
        If Not fnCheckDuplicateIDInSameUser() Then Return False
        If Not fnCheckKeyCode(blnNewUser) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Frames [115][action][length low][length high][row] as btnRenewAccess and frmImport do and
    ''' sends it.
    ''' </summary>
    Private Function fnSendUserRow(ByVal bytAction As Byte, ByVal row As DataRow) As Boolean
        ' A Nothing result means the row could not be serialized. False is returned without a
        ' message.
        Dim arrRow() As Byte = fnSerializeAndCompressDATAROW(row)
        If arrRow Is Nothing Then Return False
        glistMessageForServer.Clear()
        glistMessageForServer.Add(115)
        glistMessageForServer.Add(bytAction)
        ' The length goes in two bytes, low byte first. Example: 1000 bytes gives E8 then 03. The
        ' field holds at most 65535.
        glistMessageForServer.Add(CByte(arrRow.Length And &HFF))
        glistMessageForServer.Add(CByte((arrRow.Length >> 8) And &HFF))
        glistMessageForServer.AddRange(arrRow)
        ' glistMessageForServer is shared by every sender in the form, so each message is cleared,
        ' built and sent in one go.
        If frmKomunikacija.fnSendCommandToServer() Then Return True
        Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
        frmNotif.Show()
        Return False
    End Function

    ''' <summary>
    ''' Writes the form's values into a Users row (the reverse of dgvUsers_CellEnter).
    ''' </summary>
    Private Sub subFillUserRow(ByVal row As DataRow)
        row("Name") = txtName.Text.Trim
        ' A new row's RedBr is DBNull. It is set to 0 before serializing.
        If IsDBNull(row("RedBr")) Then row("RedBr") = 0

        Select Case UserGroupType
            Case 0, 2
                ' The combo index is used directly as a row index into gdtAL, so the combo must
                ' list the access levels in table order. An index out of range leaves the column
                ' untouched.
                If cbAL.SelectedIndex >= 0 AndAlso cbAL.SelectedIndex < gdtAL.Rows.Count Then row("AccessLevel") = gdtAL.Rows(cbAL.SelectedIndex)("RedBr")
            Case Else
                ' T&A cards have no access-level choice and get NoAccess when the column is empty.
                If IsDBNull(row("AccessLevel")) Then row("AccessLevel") = CInt(stAccessLevel.NoAccess)
        End Select
        ' This also covers the user and function groups when nothing valid was picked for a new
        ' row.
        If IsDBNull(row("AccessLevel")) Then row("AccessLevel") = CInt(stAccessLevel.NoAccess)

        Select Case UserGroupType
            Case 0
                ' Index 0 of the department and workgroup combos means none (0), so item i maps to
                ' table row i-1. Example: SelectedIndex 3 stores the RedBr of gdtDepartments row
                ' 2.
                row("Department") = If(cbDepartment.SelectedIndex > 0, gdtDepartments.Rows(cbDepartment.SelectedIndex - 1)("RedBr"), 0)
                row("Workgroup") = If(cbWorkgroup.SelectedIndex > 0, gdtWorkgroups.Rows(cbWorkgroup.SelectedIndex - 1)("RedBr"), 0)
                ' Start and stop combine the picked date with the hour and minute boxes. Val gives
                ' 0 for text that is not a number. Example: the 5th with "08" and "30" becomes the
                ' 5th at 08:30.
                row("Start") = dtpStart.Value.Date.AddHours(CInt(Val(cboxValidFromHour.Text))).AddMinutes(CInt(Val(cboxValidFromMinute.Text)))
                row("Stop") = dtpEnd.Value.Date.AddHours(CInt(Val(cboxValidToHour.Text))).AddMinutes(CInt(Val(cboxValidToMinute.Text)))
                row("APB") = cbAPB.Checked
                row("FCard") = If(cboxSingleEntry.Checked, 86, 0)
                Dim listFO As New List(Of String)
                ' The tree is read four levels deep, and only the checked nodes of the fourth
                ' level are recorded.
                For Each nodePID As TreeNode In tvFO.Nodes
                    For Each nodeA As TreeNode In nodePID.Nodes
                        For Each nodeE As TreeNode In nodeA.Nodes
                            For Each nodeF As TreeNode In nodeE.Nodes
                                ' Each checked leaf adds its parent's name and its own name as a
                                ' pair.
                                If nodeF.Checked Then listFO.Add(nodeE.Name & "," & nodeF.Name)
                            Next
                        Next
                    Next
                Next
                ' The pairs are joined with the same comma, giving a flat list. Example: E1/F3 and
                ' E2/F1 become "E1,F3,E2,F1".
                row("FO") = String.Join(",", listFO)
                ' No photo stores DBNull, not an empty byte array.
                row("Foto") = If(picFoto.Image Is Nothing, CType(DBNull.Value, Object), fnImageToBytes(picFoto.Image))
                For Each txt As TextBox In tlpDetails.Controls.OfType(Of TextBox)().Concat(tlpDetails2.Controls.OfType(Of TextBox)())
                    ' Each detail text box's Name must equal a column name. An unknown name makes
                    ' the DataRow indexer throw ArgumentException, which stops the save in the
                    ' caller's Catch.
                    row(txt.Name) = txt.Text
                Next
            Case 1
                ' FCard takes the Tag of the checked T&A radio button. With none checked, rb40's
                ' Tag is used.
                row("FCard") = CInt(flpTA.Controls.OfType(Of RadioButton)().Where(Function(rb) rb.Checked).Select(Function(rb) rb.Tag).DefaultIfEmpty(rb40.Tag).First)
            Case 2
                ' Function cards keep dates only, with no time of day.
                row("Start") = dtpStart.Value.Date
                row("Stop") = dtpEnd.Value.Date
                ' With no function radio button checked, rb234's Tag is used.
                row("FCard") = CInt(flpFunction.Controls.OfType(Of RadioButton)().Where(Function(rb) rb.Checked).Select(Function(rb) rb.Tag).DefaultIfEmpty(rb234.Tag).First)
                ' rb96 stores the counter text in FO. Every other function stores an empty FO.
                row("FO") = If(rb96.Checked, txtCounterValue.Text, "")
        End Select

        ' These defaults fill only columns still DBNull, which in practice means a new row of a
        ' group that does not set them. An edited row keeps its copied values.
        If IsDBNull(row("Department")) Then row("Department") = 0
        If IsDBNull(row("Workgroup")) Then row("Workgroup") = 0
        If IsDBNull(row("Start")) Then row("Start") = Today
        ' The fallback stop date is ten years ahead. For the user group this is not reached, since
        ' the user branch always sets Stop.
        If IsDBNull(row("Stop")) Then row("Stop") = Today.AddYears(10)
        If IsDBNull(row("APB")) Then row("APB") = True
        If IsDBNull(row("FO")) Then row("FO") = ""

        Dim arrID() As TextBox = {txtID, txtID1, txtID2, txtID3}
        Dim arrType() As ComboBox = {cbIDType, cbIDType1, cbIDType2, cbIDType3}
        ' Index 0 uses the columns ID and ID_type, and indexes 1 to 3 add their digit (ID1,
        ' ID_type1, …).
        For i As Integer = 0 To 3
            Dim strSuffix As String = If(i = 0, "", i.ToString)
            ' An empty box stores 0. Text that is not a number, or above UInt32.MaxValue, makes
            ' CUInt throw, and the caller logs it and sends nothing.
            row("ID" & strSuffix) = If(arrID(i).TextLength = 0, 0UI, CUInt(arrID(i).Text))
            ' With no type selected, the type is stored as 0.
            row("ID_type" & strSuffix) = If(arrType(i).SelectedValue Is Nothing, CByte(0), CByte(arrType(i).SelectedValue))
        Next
        ' A key code that is not numeric is stored as 0.
        row("Key_Code") = If(IsNumeric(txtKeycode.Text), CInt(txtKeycode.Text), 0)

        For i As Integer = 0 To 9
            row("Q" & i.ToString) = arrFingersQuality(i)
            ' A finger with quality 0 sends garrNoFinger whatever template is held, so quality
            ' decides whether a finger counts.
            row("F" & i.ToString) = If(arrFingersQuality(i) = 0, garrNoFinger, arrFingers(i))
        Next
    End Sub

    ''' <summary>
    ''' Empties the edit controls for a new user.
    ''' </summary>
    Private Sub subClearUserControls()
        txtName.Clear()
        For Each txt As TextBox In {txtID, txtID1, txtID2, txtID3, txtSiteCode, txtSiteCode1, txtSiteCode2, txtSiteCode3, txtUserCode, txtUserCode1, txtUserCode2, txtUserCode3, txtKeycode}
            ' IDs and codes start as "0", which subFillUserRow stores as 0, an unused ID.
            txt.Text = "0"
        Next
        For Each cb As ComboBox In {cbIDType, cbIDType1, cbIDType2, cbIDType3}
            ' Each ID type falls back to its first entry when the list has items.
            If cb.Items.Count > 0 Then cb.SelectedIndex = 0
        Next
        For Each txt As TextBox In tlpDetails.Controls.OfType(Of TextBox)().Concat(tlpDetails2.Controls.OfType(Of TextBox)())
            txt.Clear()
        Next
        If cbAL.Items.Count > 0 Then cbAL.SelectedIndex = 0
        If cbDepartment.Items.Count > 0 Then cbDepartment.SelectedIndex = 0
        If cbWorkgroup.Items.Count > 0 Then cbWorkgroup.SelectedIndex = 0
        dtpStart.Value = Today
        ' A new user's validity defaults to one year from today at 00:00.
        dtpEnd.Value = Today.AddYears(1)
        cboxValidFromHour.Text = "00" : cboxValidFromMinute.Text = "00"
        cboxValidToHour.Text = "00" : cboxValidToMinute.Text = "00"
        cbAPB.Checked = True
        cboxSingleEntry.Checked = False
        txtCounterValue.Text = "0"
        ' Removing the picture makes subFillUserRow store DBNull for Foto.
        picFoto.Image = Nothing
        For Each nodePID As TreeNode In tvFO.Nodes
            For Each nodeA As TreeNode In nodePID.Nodes
                For Each nodeE As TreeNode In nodeA.Nodes
                    For Each nodeF As TreeNode In nodeE.Nodes
                        nodeF.Checked = False
                    Next
                Next
            Next
        Next
        ' Fingers are reset through the same routine as Delete All, so templates and labels agree.
        subClearFingerprints()
        txtTextLog.Clear()
        lblLogIDNumber.Text = ""
    End Sub

#End Region

#Region "Photo, IDs, details"

    ''' <summary>
    ''' Puts a picture (file, clipboard, webcam) as the user's photo, scaled down to at most 240 x 320
    ''' so the row stays small enough for one message.
    ''' </summary>
    Friend Sub subInsertImageToUser(ByVal img As Image)
        If img Is Nothing Then Return
        ' The scale is the smaller of the width and height ratios, capped at 1 so small pictures
        ' are not enlarged. Example: 480×480 gives min(0.5, 0.667) = 0.5, so 240×240. 100×100
        ' stays 100×100.
        Dim dblScale As Double = Math.Min(1.0, Math.Min(240.0 / img.Width, 320.0 / img.Height))
        ' Max(1, …) keeps at least one pixel when a very thin image would round to 0.
        Dim bmp As New Bitmap(Math.Max(1, CInt(img.Width * dblScale)), Math.Max(1, CInt(img.Height * dblScale)))
        ' Using disposes the Graphics after drawing. The bitmap itself lives on as the photo.
        Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
        End Using
        picFoto.Image = bmp
    End Sub

    ''' <summary>
    ''' T&amp;A and function cards have one ID: the rows of the three extra IDs are hidden.
    ''' </summary>
    Private Sub HideAdditionalIDs()
        ' Only visibility changes. The hidden boxes keep their values and subFillUserRow still
        ' writes all four IDs.
        For Each ctrl As Control In New Control() {lblIDHeader1, cbIDType1, pbType1, txtID1, txtSiteCode1, txtUserCode1, lblID26_1, lblSiteCode26_1, lblUserCode26_1, btnReadCardID_1, btnEncode1, QRMail1,
                                                   lblIDHeader2, cbIDType2, pbType2, txtID2, txtSiteCode2, txtUserCode2, lblID26_2, lblSiteCode26_2, lblUserCode26_2, btnReadCardID_2, btnEncode2, QRMail2,
                                                   lblIDHeader3, cbIDType3, pbType3, txtID3, txtSiteCode3, txtUserCode3, lblID26_3, lblSiteCode26_3, lblUserCode26_3, btnReadCardID_3, btnEncode3, QRMail3}
            ctrl.Visible = False
        Next
    End Sub

    Private Sub Detail3_Leave(sender As Object, e As EventArgs) Handles Detail3.Leave
        ' The work e-mail: an address that is not one is pointed out.
        If Detail3.TextLength > 0 AndAlso Not fnEmailAddressCheck(Detail3.Text) Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.EmailDetailWrong, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
        End If
    End Sub

    ''' <summary>
    ''' Mails the ID of the button's own row as a QR code image, QRSize pixels square, to the user's work
    ''' e-mail with the QR settings' subject and bodies, through the SMTP server of the mail settings.
    ''' </summary>
    Private Sub QRMail_Click(sender As Object, e As EventArgs) Handles QRMail.Click, QRMail1.Click, QRMail2.Click, QRMail3.Click
        Try
            ' QRMail goes with txtID, QRMail1 with txtID1, ...; an empty ID shows as 0.
            Dim txtRow As Control = tlpID.Controls.Find("txtID" & CType(sender, Button).Name.Substring(6), False)(0)
            ' The address is checked first, then the ID. With both wrong, only the e-mail message
            ' is shown.
            Dim strWrong As String = If(Not fnEmailAddressCheck(Detail3.Text), My.Resources.EmailDetailWrong, If(Val(txtRow.Text) = 0, My.Resources.Suprema118, ""))
            If strWrong.Length > 0 Then
                Dim frmNotif As New frmNotification(NotificationType.error, strWrong, NotificationDialogType.OK, True, Nothing)
                frmNotif.Show()
                Return
            End If
            ' A 10-digit ID is a version 1 code: 21 modules and 4 of quiet zone on each side, 29 in all.
            Dim intModule As Integer = Math.Max(1, CInt(gdtSistem.Select("Parameter = 'QRSize'").First()("Value1")) \ 29)
            ' Arguments go as the server string, recipient, subject, first body, QR PNG, second
            ' body. The code is built at error correction level Q.
            SmtpEmailSender.subSendMail(fnGetMailServerString(), Detail3.Text, gdtSistem.Select("Parameter = 'QRMailSubject'").First()("Value1").ToString,
                                        gdtSistem.Select("Parameter = 'QRMailBody1'").First()("Value1").ToString,
                                        QRCoder.PngByteQRCodeHelper.GetQRCode(txtRow.Text, QRCoder.QRCodeGenerator.ECCLevel.Q, intModule),
                                        gdtSistem.Select("Parameter = 'QRMailBody2'").First()("Value1").ToString)
            ' Success is shown only after subSendMail returns without an exception.
            Dim frmSent As New frmNotification(NotificationType.success, My.Resources.QRMailSent & " " & Detail3.Text, NotificationDialogType.OK, True, Nothing)
            frmSent.Show()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            ' Besides logging, the operator sees the exception text with the failure notice.
            Dim frmFailed As New frmNotification(NotificationType.error, My.Resources.QRMailFailed & ": " & ex.Message, NotificationDialogType.OK, False, Nothing)
            frmFailed.Show()
        End Try
    End Sub

    Private Sub btnEditDetailsDescription_Click(sender As Object, e As EventArgs) Handles btnEditDetailsDescription.Click
        Dim frmEdit As New frmUserDetaisEdit
        frmEdit.ShowDialog(Me)
    End Sub

    Private Sub btnResetRollingCode_Click(sender As Object, e As EventArgs) Handles btnResetRollingCode.Click
        ' With no selected user nothing is sent.
        If rowUserSelected Is Nothing Then Return
        Dim frmQuestion As New frmNotification(NotificationType.question, My.Resources.ResetRollinCodeQuestion, NotificationDialogType.Yes_No, False, Nothing)
        If frmQuestion.ShowDialog(Me) <> DialogResult.Yes Then Return
        glistMessageForServer.Clear()
        glistMessageForServer.Add(115)
        glistMessageForServer.Add(&H83)
        ' Like delete, this message is 115, the action byte &H83 and RedBr in four bytes, with no
        ' length field.
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowUserSelected("RedBr"))))
        If frmKomunikacija.fnSendCommandToServer() Then
            ' The notice means only that the message went out.
            Dim frmNotif As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
            frmNotif.Show()
        Else
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show()
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' The help file opens at the users topic. A failure to open it is logged only.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "users.html")
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#End Region

#Region "Text log"

    ''' <summary>
    ''' Shows the selected user's number on the text log tab and empties the log until it is loaded.
    ''' </summary>
    Private Sub subSetTextLogTab()
        ' The log text and the waiting image are cleared on each user change, so an earlier user's
        ' log never stays on screen.
        txtTextLog.Clear()
        pbLoading.Image = Nothing
        If dgvUsers.RowCount = 0 OrElse dgvUsers.CurrentRow Is Nothing Then
            lblLogIDNumber.Text = ""
            btnLoadTextLog.Enabled = False
            btnAddToTextLog.Enabled = False
        Else
            ' The grid Tag is looked up again, so a row already gone from gdtUsers leaves the log
            ' buttons disabled.
            Dim dr As DataRow = gdtUsers.Rows.Find(CInt(dgvUsers.CurrentRow.Tag))
            lblLogIDNumber.Text = If(dr Is Nothing, "", dr("RedBr").ToString)
            btnLoadTextLog.Enabled = dr IsNot Nothing
            btnAddToTextLog.Enabled = dr IsNot Nothing
        End If
    End Sub

    ''' <summary>
    ''' 115/&amp;H57 with the user's RedBr; the server answers 115/88 with the log text.
    ''' </summary>
    Private Sub btnLoadTextLog_Click(sender As Object, e As EventArgs) Handles btnLoadTextLog.Click
        ' The request uses rowUserSelected, not the grid's current row.
        If rowUserSelected Is Nothing Then Return
        glistMessageForServer.Clear()
        glistMessageForServer.Add(115)
        glistMessageForServer.Add(&H57)
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowUserSelected("RedBr"))))
        If frmKomunikacija.fnSendCommandToServer() Then
            ' The waiting image stays until subSetTextLogTab clears it.
            pbLoading.Image = ilIkoni.Images("WaitTime")
        Else
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show()
        End If
    End Sub

    ''' <summary>
    ''' 115/&amp;H58 with the user's RedBr, the text's length (4 bytes) and the UTF-8 text; the server
    ''' puts it on top of the log and answers 115/89.
    ''' </summary>
    Private Sub btnAddToTextLog_Click(sender As Object, e As EventArgs) Handles btnAddToTextLog.Click
        ' Text that is empty after trimming, or that equals the add button's caption, is not sent.
        If rowUserSelected Is Nothing OrElse txtAddToLog.Text.Trim = "" OrElse txtAddToLog.Text = My.Resources.frmUsers_btnAddToTextLog_Text Then Return
        ' The length sent is in UTF-8 bytes, not characters. Example: "Ä" is one character but 2
        ' bytes.
        Dim arrText() As Byte = System.Text.Encoding.UTF8.GetBytes(txtAddToLog.Text)
        glistMessageForServer.Clear()
        glistMessageForServer.Add(115)
        glistMessageForServer.Add(&H58)
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowUserSelected("RedBr"))))
        ' The byte length goes in four bytes in machine order, before the text itself.
        glistMessageForServer.AddRange(BitConverter.GetBytes(arrText.Length))
        glistMessageForServer.AddRange(arrText)
        If frmKomunikacija.fnSendCommandToServer() Then
            ' After a successful send, the box is emptied and the log is requested again, so the
            ' new entry appears once the server answers.
            txtAddToLog.Clear()
            btnLoadTextLog_Click(btnLoadTextLog, EventArgs.Empty)
        Else
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNotif.Show()
        End If
    End Sub

    Private Sub txtAddToLog_Enter(sender As Object, e As EventArgs) Handles txtAddToLog.Enter
        ' Entering the box selects its text so typing replaces it.
        txtAddToLog.SelectAll()
    End Sub

    Private Sub txtAddToLog_Leave(sender As Object, e As EventArgs) Handles txtAddToLog.Leave
        ' Only trailing spaces are trimmed when leaving. Leading spaces stay.
        txtAddToLog.Text = txtAddToLog.Text.TrimEnd
    End Sub

#End Region

#Region "Fingerprints and desk reader"

    ''' <summary>
    ''' Every finger empty: quality 0, no template, the FingerOFF image.
    ''' </summary>
    Private Sub subClearFingerprints()
        For i As Integer = 0 To 9
            arrFingersQuality(i) = 0
            arrFingers(i) = garrNoFinger
            ' Each finger i needs a label lblF<i> somewhere in tabEnroll. If it is missing, First
            ' throws.
            With tabEnroll.Controls.Find("lblF" & i.ToString, True).OfType(Of Label).First
                .Text = "0"
                .ImageKey = "FingerOFF"
            End With
        Next
    End Sub

    Private Sub lblF_MouseEnter(sender As Object, e As EventArgs) Handles lblF0.MouseEnter, lblF1.MouseEnter, lblF2.MouseEnter, lblF3.MouseEnter, lblF4.MouseEnter, lblF5.MouseEnter, lblF6.MouseEnter, lblF7.MouseEnter, lblF8.MouseEnter, lblF9.MouseEnter
        ' The finger the context menu acts on is the one under the mouse.
        intFinger = CInt(CType(sender, Label).Name.Substring(4))
    End Sub

    Private Sub cmsFinger_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsFinger.Opening
        ' A visible Cancel button is taken to mean that a user is being added or edited.
        Dim blnEditing As Boolean = btnCancel.Visible
        ' The desk reader counts only when its node, added by DesktopReaderIN_OUT with this name
        ' prefix, is selected in tvEnroll.
        Dim blnDeskReader As Boolean = tvEnroll.SelectedNode IsNot Nothing AndAlso tvEnroll.SelectedNode.Name.StartsWith("USBDeskReader_")
        tsmiEnroll.Enabled = blnEditing AndAlso blnDeskReader
        ' Deleting one finger needs an edit in progress and a template on the finger under the
        ' mouse.
        tsmiDelete.Enabled = blnEditing AndAlso arrFingersQuality(intFinger) > 0
        tsmiDelete_All.Enabled = blnEditing
        ' Writing to a card needs the selected desk reader and a template on that finger, but no
        ' edit mode.
        tsmiWriteF1.Enabled = blnDeskReader AndAlso arrFingersQuality(intFinger) > 0
        tsmiWriteF2.Enabled = tsmiWriteF1.Enabled
    End Sub

    Private Sub tsmiEnroll_Click(sender As Object, e As EventArgs) Handles tsmiEnroll.Click
        ' Enrolment is refused with a message box when USBReader reports no device. A detected XS
        ' reader does not count here.
        If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE Then
            MessageBox.Show(My.Resources.DesktopReaderNotFound, My.Resources.frmUsers_tsmiEnroll_Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        subEnrollFingerFromUSBDeskReader()
    End Sub

    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        arrFingersQuality(intFinger) = 0
        ' Clearing one finger mirrors subClearFingerprints for that index only.
        arrFingers(intFinger) = garrNoFinger
        With tabEnroll.Controls.Find("lblF" & intFinger.ToString, True).OfType(Of Label).First
            .Text = "0"
            .ImageKey = "FingerOFF"
        End With
    End Sub

    Private Sub tsmiDelete_All_Click(sender As Object, e As EventArgs) Handles tsmiDelete_All.Click
        subClearFingerprints()
    End Sub

    ''' <summary>
    ''' Writes the finger's template to the user's card on the desk reader (first or second finger slot
    ''' of the card), after the card is checked to be one of this user's.
    ''' </summary>
    Private Sub tsmiWriteF_Click(sender As Object, e As EventArgs) Handles tsmiWriteF1.Click, tsmiWriteF2.Click
        Try
            If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE Then
                MessageBox.Show(My.Resources.DesktopReaderNotFound, CType(sender, ToolStripMenuItem).Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The card must belong to this user first. The check shows its own notice when it does
            ' not.
            If Not subObrabotiUSB_WriteFinger_CheckID() Then Return
            ' The menu item that raised the click picks the card slot: WriteF1 writes slot 1,
            ' WriteF2 slot 2.
            Dim bytSlot As Byte = If(sender Is tsmiWriteF1, CByte(1), CByte(2))
            Dim intRez As Integer = USBReader.WriteFingerTemplateToCard(bytSlot, arrFingers(intFinger))
            ' The result code is shown through its USBError<code> resource text, or as the bare
            ' number when no such resource exists.
            MessageBox.Show(If(My.Resources.ResourceManager.GetString($"USBError{intRez}"), intRez.ToString), CType(sender, ToolStripMenuItem).Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' While an enrolment runs (lblTime shown) the label counts the seconds; the server's answer
    ''' (115/86, 115/87) or Cancel sets its Tag to "Stopped", which ends it.
    ''' </summary>
    Private Sub tmrEnroll_Tick(sender As Object, e As EventArgs) Handles tmrEnroll.Tick
        ' The Tag is not reset here, so whatever starts the next enrolment must clear it.
        If lblTime.Tag IsNot Nothing AndAlso lblTime.Tag.ToString = "Stopped" Then
            tmrEnroll.Stop()
            lblTime.Visible = False
            subButtonsVisibility(stButtonPressed.EnrollFingerFinished)
            Return
        End If
        ' Each tick adds one to the shown number. An empty or non-numeric label counts as 0, so
        ' the first tick shows 1.
        lblTime.Text = (CInt(Val(lblTime.Text)) + 1).ToString
    End Sub

    ''' <summary>
    ''' The desk reader's controls: hidden (False) or shown, disabled or enabled while the reader is
    ''' busy.
    ''' </summary>
    Private Sub subSetUSBControlsVisibility(ByVal blnVisible As Boolean)
        ' Only the reader panel and two buttons are hidden. The per-ID read buttons stay visible.
        flpDesktopReader.Visible = blnVisible
        btnReadCardDetails.Visible = blnVisible
        btnFirmwareUpdate.Visible = blnVisible
    End Sub

    Private Sub subSetUSBControlsEnabled(ByVal blnEnabled As Boolean)
        ' Passing False disables everything that needs a reader, whatever is attached.
        Dim blnReader As Boolean = blnEnabled AndAlso (USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE OrElse PROXUSBXSDetected)
        ' Read buttons whose ID type is 7 stay enabled even while the reader is busy or absent.
        btnReadCardID.Enabled = blnReader OrElse CInt(cbIDType.SelectedValue) = 7
        btnReadCardID_1.Enabled = blnReader OrElse CInt(cbIDType1.SelectedValue) = 7
        btnReadCardID_2.Enabled = blnReader OrElse CInt(cbIDType2.SelectedValue) = 7
        btnReadCardID_3.Enabled = blnReader OrElse CInt(cbIDType3.SelectedValue) = 7
        btnReadCardDetails.Enabled = blnReader
        ' Firmware update follows only the USBReader device. The XS reader alone does not enable
        ' it.
        btnFirmwareUpdate.Enabled = blnEnabled AndAlso USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE
        ComboCardType.Enabled = blnReader
    End Sub

    ''' <summary>
    ''' Looks for the PROX USB XS reader among the serial ports (its USB vendor/product pair); it is
    ''' used when found.
    ''' </summary>
    Private Sub displayports()
        Try
            ' The state is reset before the search, so a removed XS reader is no longer reported.
            PROXUSBXSDetected = False
            PROXUSBXS_COMPORT = Nothing
            Dim searcher = New Management.ManagementObjectSearcher("root\cimv2", "SELECT * FROM Win32_SerialPort")
            For Each mObject As Management.ManagementObject In searcher.Get()
                Try
                    ' The PNP device ID is upper-cased before the substring test, so the case of
                    ' the reported ID does not matter.
                    If mObject.Properties("PNPDeviceID").Value.ToString().ToUpper().Contains("VID_04D8&PID_000A") Then
                        ' The COM port is the text inside the first parentheses of the port's
                        ' name. Example: "USB Serial Device (COM5)" gives "COM5". A name without
                        ' parentheses throws into the inner Catch, and the search goes on with the
                        ' next port.
                        PROXUSBXS_COMPORT = mObject.Properties("Name").Value.ToString().Split({"(", ")"}, StringSplitOptions.None)(1)
                        PROXUSBXSDetected = True
                        Exit For
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception
            ' A failed search: the XS reader counts as absent.
        End Try
    End Sub

    Private Sub ArrivalWatcher_EventArrived(sender As Object, e As Management.EventArrivedEventArgs) Handles ArrivalWatcher.EventArrived, RemovalWatcher.EventArrived
        ' WMI events arrive on another thread. BeginInvoke runs the refresh on the form's UI
        ' thread, where controls can be touched.
        BeginInvoke(Sub()
                        ' Ports are searched first so that DesktopReaderIN_OUT reads an up-to-date
                        ' PROXUSBXSDetected.
                        displayports()
                        DesktopReaderIN_OUT()
                    End Sub)
    End Sub

    ''' <summary>
    ''' Reads a card on the desk reader into the ID box of its row; with no reader it says so.
    ''' </summary>
    Private Sub btnReadCardID_Click(sender As Object, e As EventArgs) Handles btnReadCardID.Click, btnReadCardID_1.Click, btnReadCardID_2.Click, btnReadCardID_3.Click
        Try
            Dim txtTarget As TextBox
            ' The sender's name picks the target box. btnReadCardID and any other name fill txtID.
            Select Case CType(sender, Button).Name
                Case "btnReadCardID_1" : txtTarget = txtID1
                Case "btnReadCardID_2" : txtTarget = txtID2
                Case "btnReadCardID_3" : txtTarget = txtID3
                Case Else : txtTarget = txtID
            End Select
            ' Only the USBReader device is checked. With just the XS reader present, this reports
            ' no reader.
            If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE Then
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.DesktopReaderNotFound, NotificationDialogType.OK, True, Nothing)
                frmNotif.Show()
                Return
            End If
            Dim r = USBReader.ReadCardID(CByte(ComboCardType.SelectedValue))
            If r.ErrorCode <> ConstantsUSB.ErrorCodes.OK Then
                ' An error code with no USBError resource text shows the CardNotDetected message
                ' instead.
                Dim frmNotif As New frmNotification(NotificationType.error, If(My.Resources.ResourceManager.GetString($"USBError{r.ErrorCode}"), My.Resources.CardNotDetected), NotificationDialogType.OK, True, Nothing)
                frmNotif.Show()
                Return
            End If
            ' The ID is built the same way as in subObrabotiUSB_WriteFinger_CheckID, so a card
            ' read here matches there later.
            If CByte(ComboCardType.SelectedValue) = 2 AndAlso gblnConvertMifare7Bytes Then
                txtTarget.Text = BitConverter.ToUInt32(r.IDConverted7to4, 0).ToString
            Else
                txtTarget.Text = BitConverter.ToUInt32(r.ID, 0).ToString
            End If
            ' The leave handler is run as if the box had been left, so a read ID gets the same
            ' handling as a typed one.
            txtId_Leave(txtTarget, EventArgs.Empty)
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnReadCardDetails_Click(sender As Object, e As EventArgs) Handles btnReadCardDetails.Click
        ' The details form gets the reader, the chosen card type and this form.
        Dim frmDetails As New frmCardDetailsUSB(USBReader, CByte(ComboCardType.SelectedValue), Me)
        frmDetails.ShowDialog(Me)
    End Sub

    Private Sub btnFirmwareUpdate_Click(sender As Object, e As EventArgs) Handles btnFirmwareUpdate.Click
        If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.DesktopReaderNotFound, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
            Return
        End If
        Dim frmList As New frmFirmwaresList(USBReader.AttachedDevice, "hex")
        If frmList.ShowDialog(Me) = DialogResult.OK AndAlso frmList.listFirmwares.SelectedItem IsNot Nothing Then
            Dim intPCode As Integer = USBReader.AttachedDevice
            ' The file path is Products\<code>\p<code>_v<chosen item>.hex under the program
            ' folder. Example: device 41 and item 1.2 give Products\41\p41_v1.2.hex.
            USBReader.FirmwareUpgrade(File.ReadAllBytes($"{My.Application.Info.DirectoryPath}\Products\{intPCode}\p{intPCode}_v{frmList.listFirmwares.SelectedItem}.hex"))
        End If
    End Sub

    ''' <summary>
    ''' The PROX USB XS reader's own setup (DeskReaderGen2), on the serial port it was found on.
    ''' </summary>
    Private Sub btnConfigXSReader_Click(sender As Object, e As EventArgs) Handles btnConfigXSReader.Click
        ' This setup form needs the XS reader found by displayports. The USBReader device does not
        ' count.
        If Not PROXUSBXSDetected Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.DesktopReaderNotFound, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
            Return
        End If
        Dim frmXS As New DeskReaderGen2(Me)
        frmXS.ShowDialog(Me)
    End Sub

    Private Sub pbDesktopReader_Click(sender As Object, e As EventArgs) Handles pbDesktopReader.Click
        ' Clicking the picture first refreshes the reader state, then warns only when neither
        ' reader is present.
        DesktopReaderIN_OUT()
        If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE AndAlso Not PROXUSBXSDetected Then
            Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.DesktopReaderNotFound, NotificationDialogType.OK, True, Nothing)
            frmNotif.Show()
        End If
    End Sub

    Private Sub ComboCardType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCardType.SelectedIndexChanged
        ' The card type read by the desk reader is shown beside the reader.
        lblDesktopCardType.Text = $"{My.Resources.frmCardDetailsUSB_lblCardType_Text}: {ComboCardType.Text}"
    End Sub

    ''' <summary>
    ''' Closing gives the user tree back to the main window, stops the device watchers and releases the
    ''' desk reader.
    ''' </summary>
    Private Sub frmUsers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The main window's user tree is enabled again whether the form closes normally or
            ' not.
            frmMain.tvUsers.Enabled = True
            tmrEnroll.Stop()
            ' The device watchers are stopped so that no arrival or removal event invokes on the
            ' closing form.
            If ArrivalWatcher IsNot Nothing Then ArrivalWatcher.Stop()
            If RemovalWatcher IsNot Nothing Then RemovalWatcher.Stop()
        Catch
        End Try
        ' The reader is released in its own Try, so a failure above does not keep it open.
        Try
            If USBReader IsNot Nothing Then
                ' The handler is removed before Dispose so that no reader event reaches the form
                ' as it closes.
                RemoveHandler USBReader.USBEvent, AddressOf USBEventHandler
                USBReader.Dispose()
            End If
        Catch
        End Try
    End Sub

#End Region

End Class
