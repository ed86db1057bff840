' Validation and screen-state helpers for the user editing form. The first two functions check the
' card ID fields and the key code before a save. Each returns False and moves focus to the field
' at fault, so the caller can stop the save. subButtonsVisibility switches the form between
' browsing and editing layouts by a numeric state. States 1 and 4 store PreviousState so that
' state 8 can restore the right button after state 7 hid it. fnHasRemote reports whether any ID
' type combo holds value 8 for group type 0.
Partial Public Class frmUsers
    Inherits Form

#Region "   Local Variables"

#End Region

#Region "   Form Functions"

    ''' <summary>
    ''' Compares txtID, txtID1, txtID2 and txtID3 in all six pairs, in a fixed order, and stops at
    ''' the first clash. A value of "0" counts as unset and never clashes, so txtID = "0" and txtID1
    ''' = "0" pass. Comparison is on raw text, so "5" and "05" are not seen as equal.
    ''' </summary>
    Private Function fnCheckDuplicateIDInSameUser() As Boolean

        Try

            'This IF checks if user has the same ID in Kartica-1 and Kartica-2
            If txtID.Text <> "0" AndAlso txtID1.Text <> "0" AndAlso txtID.Text = txtID1.Text Then
                ' Selects the whole text of both clashing boxes so the user can see which two
                ' values collide.
                txtID.SelectionStart = 0
                txtID.SelectionLength = txtID.Text.Length
                txtID1.SelectionStart = 0
                txtID1.SelectionLength = txtID1.Text.Length
                ' Show(Me) is modeless, so the function returns False at once without waiting for
                ' the user to close the notice.
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                Me.ActiveControl = txtID
                ' Switches to the ID tab so the focused box is actually visible.
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If

            'This IF checks if user has the same ID in Kartica-1 and Kartica-3
            If txtID.Text <> "0" AndAlso txtID2.Text <> "0" AndAlso txtID.Text = txtID2.Text Then
                txtID.SelectionStart = 0
                txtID.SelectionLength = txtID.Text.Length
                txtID2.SelectionStart = 0
                txtID2.SelectionLength = txtID2.Text.Length
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                Me.ActiveControl = txtID
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If

            'This IF checks if user has the same ID in Kartica-1 and Kartica-4
            If txtID.Text <> "0" AndAlso txtID3.Text <> "0" AndAlso txtID.Text = txtID3.Text Then
                txtID.SelectionStart = 0
                txtID.SelectionLength = txtID.Text.Length
                txtID3.SelectionStart = 0
                txtID3.SelectionLength = txtID3.Text.Length
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                Me.ActiveControl = txtID
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If

            'This IF checks if user has the same ID in Kartica-2 and Kartica-3
            If txtID1.Text <> "0" AndAlso txtID2.Text <> "0" AndAlso txtID1.Text = txtID2.Text Then
                txtID1.SelectionStart = 0
                txtID1.SelectionLength = txtID1.Text.Length
                txtID2.SelectionStart = 0
                txtID2.SelectionLength = txtID2.Text.Length
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                ' Focus always goes to the first box of the clashing pair, here txtID1.
                Me.ActiveControl = txtID1
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If


            'This IF checks if user has the same ID in Kartica-2 and Kartica-4
            If txtID1.Text <> "0" AndAlso txtID3.Text <> "0" AndAlso txtID1.Text = txtID3.Text Then
                txtID1.SelectionStart = 0
                txtID1.SelectionLength = txtID1.Text.Length
                txtID3.SelectionStart = 0
                txtID3.SelectionLength = txtID3.Text.Length
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                Me.ActiveControl = txtID1
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If

            'This IF checks if user has the same ID in Kartica-3 and Kartica-4
            If txtID2.Text <> "0" AndAlso txtID3.Text <> "0" AndAlso txtID2.Text = txtID3.Text Then
                txtID2.SelectionStart = 0
                txtID2.SelectionLength = txtID2.Text.Length
                txtID3.SelectionStart = 0
                txtID3.SelectionLength = txtID3.Text.Length
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.IDExist, NotificationDialogType.OK, False, Nothing)
                frmNotif.Show(Me)
                Me.ActiveControl = txtID2
                tabUsers.SelectedTab = Me.tabID
                Return False
            End If

            ' Reached only when none of the six pairs matched.
            Return True

        Catch ex As Exception
            ' Any exception is treated as a failed check, with focus on the first ID box.
            Me.ActiveControl = txtID
            Return False
        End Try

    End Function
    ''' <summary>
    ''' blnNewUser picks the lookup. For a new user, any table row with the same Key_Code warns. For
    ''' an existing user, only rows whose RedBr differs from the selected user's row warn. A Yes
    ''' answer accepts the duplicate. The ByRef argument is only read, never written.
    ''' </summary>
    Private Function fnCheckKeyCode(ByRef blnNewUser As Boolean) As Boolean

        Try

            ' Replaces non-numeric text with "0" in the visible box, so "12a" becomes "0" and
            ' skips the lookup below.
            If Not IsNumeric(txtKeycode.Text) Then txtKeycode.Text = "0"

            ' A key code of zero or less means no key code and passes without a lookup. Numeric
            ' text too large for Integer makes CInt throw, and the Catch returns False.
            If CInt(txtKeycode.Text) > 0 Then
                If blnNewUser Then
                    'If keycode exists in table allow user to change it or cancel
                    If IsNothing(gdtUsers.Select("Key_Code = " & CInt(txtKeycode.Text)).FirstOrDefault) = False Then

                        Dim frmNotif As New frmNotification(NotificationType.question, My.Resources.KeycodeExistsWarning, NotificationDialogType.Yes_No, False, Nothing)

                        ' ShowDialog is modal and blocks until the user answers. Yes keeps the
                        ' duplicate key code.
                        If frmNotif.ShowDialog = DialogResult.Yes Then
                            Return True
                        Else
                            Me.ActiveControl = txtKeycode
                            Return False
                        End If

                    End If
                Else
                    'If keycode exists in table and not belong to current user allow cancel or change it
                    If IsNothing(gdtUsers.Select("RedBr <> " & rowUserSelected("RedBr").ToString & " AND Key_Code = " & CInt(txtKeycode.Text)).FirstOrDefault) = False Then

                        Dim frmNotif As New frmNotification(NotificationType.question, My.Resources.KeycodeExistsWarning, NotificationDialogType.Yes_No, False, Nothing)

                        ' Only a non-Yes answer stops here. Yes falls through to Return True
                        ' below.
                        If frmNotif.ShowDialog <> DialogResult.Yes Then
                            Me.ActiveControl = txtKeycode
                            Return False
                        End If

                    End If

                End If
            End If

            Return True

        Catch ex As Exception
            ' Exceptions from the lookup or the conversion count as a failed check, with focus on
            ' the key code box.
            Me.ActiveControl = txtKeycode
            Return False
        End Try

    End Function
    ''' <summary>
    ''' On Error Resume Next skips any failing assignment and carries on with the next line. State 1
    ''' (new) and state 4 (change) enable the input panels and lock the grid, search and filters.
    ''' States 0, 2, 5 and 3 return to browsing. States 7 and 8 lock and unlock the tabs, and 6 and
    ''' 9 only refresh Delete and Change. Values not listed change nothing.
    ''' </summary>
    Private Sub subButtonsVisibility(ByRef ButtonPressed As Byte)

        On Error Resume Next


        '0 Cancel  / No User Treeview
        '1 Cancel  / No User TreeView / Exist User
        '2 New / No User Treeview / Exist User
        '3 Change / No User TreeView
        '4 Change / No User TreeView / Exist User /
        '5 Cancel / Exist User
        '6 New / Exist User
        '7 BioStar Active
        '8 BioStar Inactive
        '9 Exist User

        Select Case ButtonPressed
            Case 0
                '*********************************
                btnNew.Visible = True
                btnCancel.Visible = False
                ' Change and Delete are offered only when the grid has at least one row.
                btnChange.Visible = dgvUsers.RowCount > 0
                btnDelete.Visible = dgvUsers.RowCount > 0

                btnSetFoto.Enabled = False
                btnUnsetFoto.Enabled = False
                btnWebcam.Enabled = False

                tlpBasic.Enabled = False
                tlpDetails.Enabled = False
                tlpDetails2.Enabled = False
                gbTabBiometry.Enabled = False
                tlpID.Enabled = False
                tvFO.Enabled = False

                cboxSearch.Enabled = True
                cboxSearchByID.Enabled = True
                dgvUsers.Enabled = True

                btnFilter.Enabled = True
                ' Clear filters is enabled only while btnFilter's ForeColor is red.
                btnClearFilters.Enabled = btnFilter.ForeColor = Color.Red
                '*********************************

            Case 1
                '*********************************
                PreviousState = ButtonPressed
                ' PreviousState, set on the line above, lets state 8 later decide between showing
                ' btnNew or btnChange.
                btnCancel.Visible = True
                btnChange.Visible = False
                btnDelete.Visible = False

                btnSetFoto.Enabled = True
                btnUnsetFoto.Enabled = True
                btnWebcam.Enabled = True

                tlpBasic.Enabled = True
                tlpDetails.Enabled = True
                tlpDetails2.Enabled = True
                gbTabBiometry.Enabled = True
                tlpID.Enabled = True

                tvFO.Enabled = True

                cboxSearch.Enabled = False
                cboxSearchByID.Enabled = False
                ' The grid and search boxes are disabled while editing, so the selected row cannot
                ' change under the edit.
                dgvUsers.Enabled = False

                btnFilter.Enabled = False
                btnClearFilters.Enabled = False
                '*********************************

            Case 2
                '*********************************
                btnCancel.Visible = False
                btnChange.Visible = dgvUsers.RowCount > 0
                btnDelete.Visible = dgvUsers.RowCount > 0

                btnSetFoto.Enabled = False
                btnUnsetFoto.Enabled = False
                btnWebcam.Enabled = False

                tlpBasic.Enabled = False
                tlpID.Enabled = False
                tlpDetails.Enabled = False
                tlpDetails2.Enabled = False
                gbTabBiometry.Enabled = False

                tvFO.Enabled = False

                cboxSearch.Enabled = True
                cboxSearchByID.Enabled = True
                dgvUsers.Enabled = True

                btnFilter.Enabled = True
                btnClearFilters.Enabled = btnFilter.ForeColor = Color.Red
                '*********************************

            Case 4
                '*********************************
                PreviousState = ButtonPressed
                ' In the change state btnNew is hidden, but btnChange keeps its current
                ' visibility.
                btnNew.Visible = False
                btnCancel.Visible = True
                btnDelete.Visible = False
                btnSetFoto.Enabled = True
                btnUnsetFoto.Enabled = True
                btnWebcam.Enabled = True

                tlpBasic.Enabled = True
                tlpDetails.Enabled = True
                tlpDetails2.Enabled = True
                gbTabBiometry.Enabled = True
                tlpID.Enabled = True

                tvFO.Enabled = True

                cboxSearch.Enabled = False
                cboxSearchByID.Enabled = False
                dgvUsers.Enabled = False

                btnFilter.Enabled = False
                btnClearFilters.Enabled = False
                '*********************************

            Case 5
                '*********************************
                btnNew.Visible = True
                btnCancel.Visible = False

                ' State 5 updates Delete only and leaves btnChange as it was.
                btnDelete.Visible = dgvUsers.RowCount > 0

                btnSetFoto.Enabled = False
                btnUnsetFoto.Enabled = False
                btnWebcam.Enabled = False

                tlpBasic.Enabled = False
                tlpID.Enabled = False
                tlpDetails.Enabled = False
                tlpDetails2.Enabled = False
                gbTabBiometry.Enabled = False

                tvFO.Enabled = False

                cboxSearch.Enabled = True
                cboxSearchByID.Enabled = True
                dgvUsers.Enabled = True

                btnFilter.Enabled = True
                btnClearFilters.Enabled = btnFilter.ForeColor = Color.Red
                '*********************************

            Case 6
                '*********************************
                btnDelete.Visible = dgvUsers.RowCount > 0
                '*********************************

            Case 3
                '*********************************
                Select Case lblTime.Visible

                    ' When lblTime is visible, state 3 does not restore browsing. It marks the
                    ' label's Tag "Stopped" and applies state 8 instead.
                    Case True 'Is running open confirm frame
                        lblTime.Tag = "Stopped"
                        ' The literal 8 is passed to the ByRef parameter through a temporary copy,
                        ' so nothing outside changes.
                        subButtonsVisibility(8)
                    Case False

                        btnCancel.Visible = False
                        btnNew.Visible = True
                        btnChange.Visible = dgvUsers.RowCount > 0
                        btnDelete.Visible = dgvUsers.RowCount > 0
                        btnSetFoto.Enabled = False
                        btnUnsetFoto.Enabled = False
                        btnWebcam.Enabled = False

                        tlpBasic.Enabled = False
                        tlpID.Enabled = False
                        tlpDetails.Enabled = False
                        tlpDetails2.Enabled = False
                        gbTabBiometry.Enabled = False

                        tvFO.Enabled = False

                        cboxSearch.Enabled = True
                        cboxSearchByID.Enabled = True
                        dgvUsers.Enabled = True

                        btnFilter.Enabled = True
                        btnClearFilters.Enabled = btnFilter.ForeColor = Color.Red
                End Select
                '*********************************

            Case 7
                '*********************************
                btnNew.Visible = False
                ' State 7 disables the whole tab control and hides New and Change, but leaves
                ' btnCancel as it was.
                btnChange.Visible = False
                tabUsers.Enabled = False

                btnSetFoto.Enabled = False
                btnUnsetFoto.Enabled = False
                btnWebcam.Enabled = False

                btnFilter.Enabled = False
                btnClearFilters.Enabled = False
                '*********************************

            Case 8
                '*********************************
                Select Case PreviousState
                    ' Restores the button hidden by state 7 based on the edit that was under way.
                    ' Any other PreviousState restores neither button.
                    Case 1
                        btnNew.Visible = True
                    Case 4
                        btnChange.Visible = True
                End Select
                btnCancel.Visible = True
                tabUsers.Enabled = True

                btnSetFoto.Enabled = True
                btnUnsetFoto.Enabled = True
                btnWebcam.Enabled = True

                ' Filters stay disabled because the form is still in an editing layout.
                btnFilter.Enabled = False
                btnClearFilters.Enabled = False
                '*********************************

            Case 9
                '*********************************
                If btnCancel.Visible = False Then
                    ' Applies only when Cancel is hidden, meaning the form is not mid-edit.
                    btnDelete.Visible = dgvUsers.RowCount > 0
                    btnChange.Visible = dgvUsers.RowCount > 0
                End If
        End Select

    End Sub

    ''' <summary>
    ''' AndAlso short-circuits, so the combos are read only when UserGroupType is 0. Any one of the
    ''' four combos holding 8 is enough. A combo with no SelectedValue converts to 0 and does not
    ''' match.
    ''' </summary>
    Private Function fnHasRemote() As Boolean

        Return UserGroupType = 0 AndAlso
            (CType(Me.cbIDType.SelectedValue, Integer) = 8 OrElse
            CType(Me.cbIDType1.SelectedValue, Integer) = 8 OrElse
            CType(Me.cbIDType2.SelectedValue, Integer) = 8 OrElse
            CType(Me.cbIDType3.SelectedValue, Integer) = 8)
    End Function

#End Region

End Class
