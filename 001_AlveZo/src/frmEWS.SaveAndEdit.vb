' Validates and saves a controller's settings from this edit form, and handles related editor
' events. The Change button checks the serial, the name, duplicates among controllers and readers,
' the timeouts, the threshold and the holiday ranges. It then copies each control's value into
' rowShadow, packing checkbox groups into bit masks and grids into comma-joined strings. A new
' controller is sent to the server as command 2,1. An existing one is sent as 2,2 only when
' fnHasChangesInDATAROW_PutNULLs reports a difference from rowContr. Other handlers refresh
' time-zone labels, fill the ratio list by type, request a ratio change and filter typed
' characters in name cells.
Partial Public Class frmEWS
    Inherits System.Windows.Forms.Form

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' With On Error Resume Next, a statement that raises an error, such as CInt on non-numeric
        ' text, does not stop the handler, and execution continues at the next statement.
        On Error Resume Next

        'proveruva integritet na kontrolerot
        If fnCheckSerial(txtSerial.Text) = False Then
            ' If fnCheckSerial rejects the serial, a non-modal error is shown and the handler
            ' returns before anything is written to rowShadow.
            Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.BadSerial, NotificationDialogType.OK, False, Nothing)
            frmTmp.Show()
            txtSerial.Focus()
            Return
        End If
        ' An empty name only moves focus to txtName, with no message.
        If txtName.TextLength = 0 Then
            ActiveControl = txtName
            Return
        End If
        ' Single quotes are doubled so the name is a valid string literal in the DataTable.Select
        ' filter; for example O'Brien becomes 'O''Brien'.
        If gdtControlers.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
            If blnNewController = True Then
                Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerName, NotificationDialogType.OK, False, Nothing)
                frmTmp.Show()
                txtName.Focus()
                Return
            Else
                ' When editing, a match counts as a duplicate only if it belongs to a row whose
                ' RedBr differs from the edited row, so keeping the same name passes.
                If gdtControlers.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowShadow("RedBr").ToString).Count > 0 Then
                    Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerName, NotificationDialogType.OK, False, Nothing)
                    frmTmp.Show()
                    txtName.Focus()
                    Return
                End If
            End If
        End If

        ' Dashes are stripped so the serial can be compared as a number; for example 12-345
        ' becomes 12345, and the filter reads Serial = 12345.
        Dim strTmp As String = Replace(txtSerial.Text, "-", "")
        If gdtControlers.Select("Serial = " & strTmp).Count > 0 Then
            If blnNewController = True Then
                Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerSN, NotificationDialogType.OK, False, Nothing)
                frmTmp.Show()
                txtSerial.Focus()
                Return
            Else
                If gdtControlers.Select("Serial = " & strTmp & " AND RedBr <> " & rowShadow("RedBr").ToString).Count > 0 Then
                    Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerSN, NotificationDialogType.OK, False, Nothing)
                    frmTmp.Show()
                    txtSerial.Focus()
                    Return
                End If
            End If
        ElseIf gdtReaders.Select("Serial = " & strTmp).Count > 0 Then
            ' A serial that no controller uses is still refused if a reader in gdtReaders has it,
            ' for new and edited controllers alike.
            Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerSN, NotificationDialogType.OK, False, Nothing)
            frmTmp.Show()
            txtSerial.Focus()
            Return
        End If

        ' Blank timeouts are treated as 0, so the CInt checks below have a number to parse.
        If txtTimeout1.TextLength = 0 Then txtTimeout1.Text = "0"
        If txtTimeout2.TextLength = 0 Then txtTimeout2.Text = "0"

        ' Each timeout must fit in an unsigned 16-bit value, at most 65535; a larger value focuses
        ' its box with no message.
        If CInt(txtTimeout1.Text) > UShort.MaxValue Then
            ActiveControl = txtTimeout1
            Return
        End If
        If CInt(txtTimeout2.Text) > UShort.MaxValue Then
            ActiveControl = txtTimeout2
            Return
        End If
        Dim iThreshold As Integer
        ' The threshold must parse as an Integer here; it is converted again with CInt when
        ' stored.
        If Not Integer.TryParse(txtCounterTreshold.Text, iThreshold) Then
            ActiveControl = txtCounterTreshold
            Return
        End If

        ' Each ranged holiday must start and end in the same calendar year, with the start not
        ' after the end. For example 28 Dec to 3 Jan fails, which switches to the holidays tab and
        ' selects the end cell.
        For Each dr As DataGridViewRow In dgvHR.Rows
            Dim dStart As Date = CDate(dr.Cells("colHRStart").Value)
            Dim dEnd As Date = CDate(dr.Cells("colHREnd").Value)
            If dStart.Year <> dEnd.Year OrElse dStart > dEnd Then
                tabEWS.SelectedTab = tabHolidays
                dr.Cells("colHREnd").Selected = True
                Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.RangeHolidayError, NotificationDialogType.OK, False, Nothing)
                frmTmp.Show()
                Return
            End If
        Next

        ' From here values are copied into rowShadow, the working row that, for an existing
        ' controller, is compared with rowContr before sending.
        rowShadow("Name") = txtName.Text
        rowShadow("Serial") = CInt(txtSerial.Text.Replace("-", ""))
        ' Pool and PoolNow both take the same checkbox state.
        rowShadow("Pool") = chkDisable_Communication.Checked
        rowShadow("PoolNow") = chkDisable_Communication.Checked
        rowShadow("Type") = stCTX.RedBr
        rowShadow("LogEvents") = gbyteLogEventsInit
        rowShadow("TimeZone") = cboTZID.SelectedValue.ToString
        rowShadow("Recycle") = cbRecycle.Checked

        ' Site defaults to 1 and is replaced by the RedBr of each gdtSites row whose Name equals
        ' cbSite's text, so if several rows match, the last one wins.
        rowShadow("Site") = 1 'narazi go vzema site-ot so id 1
        For Each dr As DataRow In gdtSites.Rows
            If dr("Name").ToString = cbSite.Text Then rowShadow("Site") = dr("RedBr")
        Next

        Dim strTz As New List(Of String)
        ' Each of the 24 grid rows writes its name, start and end into the columns numbered 1 to
        ' 24.
        For X As Integer = 1 To 24
            rowShadow("TZName" & X.ToString) = dgvTZ(1, X - 1).Value.ToString
            rowShadow("TZPocetok" & X.ToString) = dgvTZ(2, X - 1).Value
            rowShadow("TZKraj" & X.ToString) = dgvTZ(3, X - 1).Value

            ' Columns 4 to 11 are eight checkboxes packed into a bit mask, with column 4 as bit 0;
            ' checks in columns 4 and 6 give 1 + 4 = 5.
            Y = 0
            For c As Integer = 4 To 11
                If CBool(dgvTZ(c, X - 1).Value) Then Y += 2 ^ (c - 4)
            Next
            rowShadow("TZWD" & X.ToString) = Y.ToString

            ' The same rows are also flattened into the TZ column as name,start,end,mask groups,
            ' with times in invariant HH:mm, so 24 rows yield 96 comma-separated fields.
            strTz.Add(rowShadow("TZName" & X.ToString).ToString)
            strTz.Add(CDate(dgvTZ(2, X - 1).Value).ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture))
            strTz.Add(CDate(dgvTZ(3, X - 1).Value).ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture))
            strTz.Add(Y.ToString)
        Next
        rowShadow("TZ") = Join(strTz.ToArray, ",")

        Dim strTemp As New List(Of String)

        ' Holidays gets stCTX.Holidays groups of three fields: the text in column 1, the date in
        ' column 3 as invariant M/d/yyyy and the flag in column 2. These are followed by
        ' stCTX.RangedHolidays groups of five from dgvHR, so both grids need at least that many
        ' rows.
        For X = 0 To stCTX.Holidays - 1
            strTemp.Add(dgvHolidays(1, X).Value.ToString)
            strTemp.Add(CDate(dgvHolidays(3, X).Value).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            strTemp.Add(CBool(dgvHolidays(2, X).Value).ToString)
        Next
        For X = 0 To stCTX.RangedHolidays - 1
            strTemp.Add(dgvHR(2, X).Value.ToString)
            strTemp.Add(CBool(dgvHR(1, X).Value).ToString)
            strTemp.Add(CBool(dgvHR(3, X).Value).ToString)
            strTemp.Add(CDate(dgvHR(4, X).Value).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            strTemp.Add(CDate(dgvHR(5, X).Value).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture))
        Next
        rowShadow("Holidays") = Join(strTemp.ToArray, ",")

        X = 0
        ' Each checked door box adds the bit at its number minus one; boxes 1 and 3 give 1 + 4 = 5
        ' in Mantrap.
        For Each cbX In flpMantrapDoors.Controls
            If cbX.Checked Then
                X += 2 ^ (CInt(cbX.Text) - 1)
            End If
        Next
        rowShadow("Mantrap") = X

        rowShadow("APB1Timeout") = CInt(txtTimeout1.Text)
        rowShadow("APB2Timeout") = CInt(txtTimeout2.Text)
        X = 0
        ' Reader boxes are masked the same way, but boxes numbered above stCTX.Readers are
        ' skipped, so a 2-reader controller sets only bits 0 and 1.
        For Each cbX In groupAPB1.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next

        rowShadow("APB1Readers") = X

        X = 0
        For Each cbX In groupEntry1.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next

        rowShadow("APB1EntryType") = X

        X = 0
        For Each cbX In groupAPB2.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next

        rowShadow("APB2Readers") = X
        X = 0
        For Each cbX In groupEntry2.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next

        rowShadow("APB2EntryType") = X

        ' Each enable flag comes from its picker's Checked state, while the reset time is stored
        ' whether or not the picker is checked.
        rowShadow("APB1EnableReset") = dtpResetTme1.Checked
        rowShadow("APB2EnableReset") = dtpResetTme2.Checked
        rowShadow("APB1ResetTime") = dtpResetTme1.Value
        rowShadow("APB2ResetTime") = dtpResetTme2.Value

        X = 0
        For Each cbX In groupAPB_FI1.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next
        rowShadow("APB1ResetFI") = X

        X = 0
        For Each cbX In groupAPB_FI2.Controls
            If cbX.Checked And CInt(cbX.Text) <= stCTX.Readers Then X += 2 ^ (CInt(cbX.Text) - 1)
        Next
        rowShadow("APB2ResetFI") = X

        X = 0
        ' Bit 0 marks power reset for the first group and bit 1 for the second, so both checked
        ' gives 3.
        If cbResetAPBonPower1.Checked Then X += 1
        If cbResetAPBonPower2.Checked Then X += (1 << 1)
        rowShadow("APBPowerReset") = X

        rowShadow("GlobalFire") = chkGlobalFire.Checked
        rowShadow("Lift") = chkLift.Checked

        ' Only the first 32 floor rows are filled. The other entries stay Nothing and Join renders
        ' them as empty fields, giving 48 fields in all.
        Dim strArray(47) As String
        For X = 0 To 31
            strArray(X) = dgvFloors(2, X).Value.ToString
        Next
        rowShadow("Floors") = Join(strArray, ",")

        'Display languages
        Dim iTmp As Byte = Array.IndexOf(gstrLanguageFull, ComboDisplayLanguage.Text)
        ' The language is stored as its position in gstrLanguageFull, with position 0 stored as 1.
        If iTmp = 0 Then iTmp = 1
        rowShadow("DisplayLanguage") = iTmp

        'Counters reset
        rowShadow("CounterResetTime") = dtpCounterResetTime.Text

        Dim byteCounterResetDays As Byte = 0
        ' Each checked day box ORs in the byte value held in its Tag, so the days mask follows how
        ' the Tags are set.
        For Each cbX As CheckBox In flpCounterResetDays.Controls.OfType(Of CheckBox)
            If cbX.Checked = True Then byteCounterResetDays = byteCounterResetDays Or CByte(cbX.Tag)
        Next
        rowShadow("CounterResetDays") = byteCounterResetDays

        iTmp = 0
        ' Input reset is 0 when the option is off, otherwise 1 or 2 according to the chosen radio
        ' button.
        If checkCounterResetByInput.Checked = True Then
            If rbCounterResetByInput1.Checked = True Then iTmp = 1
            If rbCounterResetByInput2.Checked = True Then iTmp = 2
        Else
            iTmp = 0
        End If
        rowShadow("CounterResetByInputs") = iTmp
        rowShadow("CounterThreshold") = CInt(txtCounterTreshold.Text)

        iTmp = 0
        ' If both relay boxes are checked, the second wins and the value is 2.
        If checkCounterTresholdRelay1.Checked = True Then iTmp = 1
        If checkCounterTresholdRelay2.Checked = True Then iTmp = 2
        rowShadow("CounterThresholdRelay") = iTmp

        iTmp = 0
        ' Bit 0 comes from the with-APB box and bit 1 from the without-APB box, so both checked
        ' gives 3; the count option below follows the same scheme.
        If checkCounterBlockUsersWithAPB.Checked Then iTmp = 1
        If checkCounterBlockUsersWithoutAPB.Checked Then iTmp = iTmp + 2
        rowShadow("CounterBlockReader1Option") = iTmp

        iTmp = 0
        If checkCounterCountUsersWithAPB.Checked Then iTmp = 1
        If checkCounterCountUsersWithoutAPB.Checked Then iTmp = iTmp + 2
        rowShadow("CounterCountUsersOption") = iTmp

        ' The 0-to-1 action fills the low byte and the 1-to-0 action is shifted into the next
        ' byte; actions 2 and 5 give 2 + 1280 = 1282.
        rowShadow("CounterZeroCross") = CInt(comboCounter0to1OutputAction.SelectedValue) + (CInt(comboCounter1to0OutputAction.SelectedValue) << 8)
        ' The display value is the combo's text as a byte when enabled, else 0.
        If checkCounterDisplay.Checked = True Then rowShadow("CounterDisplay") = CByte(comboCounterDisplay.Text) Else rowShadow("CounterDisplay") = 0

        If (blnNewController = True) Then
            ' A new controller gets Ratio 3, the portal from the node selected in frmMain's tree,
            ' and RedBr 0 before it is sent.
            rowShadow("Ratio") = 3
            rowShadow("Portal") = frmMain.tvSystem.SelectedNode.Name
            rowShadow("RedBr") = 0

            glistMessageForServer.Clear()
            ' The message is two command bytes, then the payload length as low byte and high byte,
            ' then the compressed row; a 300-byte payload adds 44 then 1.
            glistMessageForServer.Add(2)
            glistMessageForServer.Add(1)

            Dim byteSend() As Byte
            Dim iLen As Integer
            byteSend = fnSerializeAndCompressDATAROW(rowShadow)
            ' If serialization returns Nothing, nothing is sent and the form still closes.
            If IsNothing(byteSend) = False Then
                iLen = byteSend.Count
                glistMessageForServer.Add(iLen And &HFF)
                glistMessageForServer.Add((iLen >> 8) And &HFF)
                glistMessageForServer.AddRange(byteSend)
                ' A failed send shows an error and returns, leaving the form open.
                If frmKomunikacija.fnSendCommandToServer() = False Then
                    Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmTmp.Show()
                    Return
                End If
            End If
        Else
            Dim byteSend() As Byte
            Dim iLen As Integer

            ' The portal named in cbPortal is stored as that portal's RedBr; a name that matches
            ' no portal keeps the existing value.
            For Each stP As stPortal In glistPortals
                If cbPortal.Text = stP.Name Then
                    If CInt(rowShadow("Portal")) <> stP.RedBr Then rowShadow("Portal") = stP.RedBr
                    Exit For
                End If
            Next

            ' The row is sent only when fnHasChangesInDATAROW_PutNULLs reports a difference
            ' between rowContr and rowShadow, using command bytes 2,2 and the same length framing.
            If fnHasChangesInDATAROW_PutNULLs(rowContr, rowShadow) = True Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(2)
                glistMessageForServer.Add(2)
                byteSend = fnSerializeAndCompressDATAROW(rowShadow)

                If IsNothing(byteSend) = False Then
                    iLen = byteSend.Count
                    glistMessageForServer.Add(iLen And &HFF)
                    glistMessageForServer.Add((iLen >> 8) And &HFF)
                    glistMessageForServer.AddRange(byteSend)
                    If frmKomunikacija.fnSendCommandToServer() = False Then
                        Dim frmTmp As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmTmp.Show()
                        Return
                    End If
                End If
            Else
                ' With no changes, a self-closing notice is shown and the form still closes.
                Dim frmTmp As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                frmTmp.Show()
            End If
        End If
        ' Reached after a successful send, a Nothing payload or no changes; every validation
        ' failure has already returned.
        Me.Close()
    End Sub

    Private Sub cboTZDisplayName_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' Looks up the zone by the id in cboTZID, then shows its daylight name and the current
            ' time converted into that zone.
            Dim tz As TimeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById(cboTZID.SelectedValue.ToString)
            lblTZDaylightName.Text = tz.DaylightName
            lblTZTime.Text = Format(TimeZoneInfo.ConvertTimeBySystemTimeZoneId(Now, tz.Id), "HH:mm  dddd dd MMMM yyyy")

            ' The labels start at No and dashes and change only when an adjustment rule spans the
            ' current moment. The first such rule supplies the transition days through fnDSTDay.
            lblTZSupportDST.Text = My.Resources.strNo
            lblTZStartDate.Text = "-"
            lblTZEndDate.Text = "-"

            If tz.SupportsDaylightSavingTime Then
                Dim adjustmentRules() As TimeZoneInfo.AdjustmentRule = tz.GetAdjustmentRules()
                If adjustmentRules.Length > 0 = True Then
                    For Each adjustmentRule As TimeZoneInfo.AdjustmentRule In adjustmentRules
                        If Now > adjustmentRule.DateStart AndAlso Now < adjustmentRule.DateEnd Then
                            lblTZSupportDST.Text = My.Resources.strYes
                            lblTZStartDate.Text = Format(fnDSTDay(adjustmentRule.DaylightTransitionStart), "dd MMM yyyy")
                            lblTZEndDate.Text = Format(fnDSTDay(adjustmentRule.DaylightTransitionEnd), "dd MMM yyyy")
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' Any exception is logged through subAddEventToTable with the method name, the message
            ' and the Exception icon, and is not shown to the user.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        On Error Resume Next
        ' The ratio list is rebuilt from the glistControllerTypes entry whose Name matches the
        ' selected type, and its first ratio becomes the selection; with no match the list stays
        ' empty.
        cbRatio.Items.Clear()
        For Each stTmp As stControllerType In glistControllerTypes
            If stTmp.Name = cbType.Text Then
                For Each strX As String In stTmp.Ratio
                    cbRatio.Items.Add(strX)
                Next
                cbRatio.Text = stTmp.Ratio(0)
                Exit For
            End If
        Next
    End Sub

    Private Sub btnChangeRatio_Click(sender As Object, e As EventArgs) Handles btnChangeRatio.Click
        ' The ratio change is sent only after Yes in the modal question.
        Dim frmTmp As New frmNotification(NotificationType.question, My.Resources.ChangeRatioQuestion & vbNewLine & My.Resources.ReloadUsersWarning, NotificationDialogType.Yes_No, False, Nothing)
        If frmTmp.ShowDialog = DialogResult.Yes Then
            ' The selected text is matched against stCTX.Ratio and the RatioVal at the same index
            ' is sent. The message is 2,24, the controller's RedBr as four BitConverter bytes,
            ' then the ratio value's bytes.
            For X = 0 To stCTX.Ratio.Count - 1
                If stCTX.Ratio(X) = cbRatio.Text Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(2)
                    glistMessageForServer.Add(24)
                    glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowContr("RedBr"))))
                    glistMessageForServer.AddRange(BitConverter.GetBytes(stCTX.RatioVal(X)))

                    If frmKomunikacija.fnSendCommandToServer() = False Then
                        Dim frmTmp1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmTmp1.Show()
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Handled is set from fnCheckNameBoxKeypress, so a True result suppresses the typed
        ' character.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub dgvTZ_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvTZ.EditingControlShowing
        ' The grid reuses its editing TextBox, so the handler is removed first; this stops it
        ' being attached twice and keeps it off cells outside column 1.
        If TypeOf e.Control Is TextBox Then RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_KeyPress
        If dgvTZ.CurrentCell.ColumnIndex = 1 Then
            If Not e.Control Is Nothing Then
                With CType(e.Control, TextBox)
                    AddHandler .KeyPress, AddressOf TextBox_KeyPress
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by the name columns of the three grids; it applies the same key rule as txtName.
    ''' </summary>
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub dgvHolidays_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvHolidays.EditingControlShowing
        ' Uses the same remove-then-attach pattern, filtering keys only in column 1.
        If TypeOf e.Control Is TextBox Then RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_KeyPress
        If dgvHolidays.CurrentCell.ColumnIndex = 1 Then
            If Not e.Control Is Nothing Then
                With CType(e.Control, TextBox)
                    AddHandler .KeyPress, AddressOf TextBox_KeyPress
                End With
            End If
        End If
    End Sub

    Private Sub dgvHR_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvHR.EditingControlShowing
        ' Uses the same pattern, but here the filtered text column is column 2.
        If TypeOf e.Control Is TextBox Then RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_KeyPress
        If dgvHR.CurrentCell.ColumnIndex = 2 Then
            If Not e.Control Is Nothing Then
                With CType(e.Control, TextBox)
                    AddHandler .KeyPress, AddressOf TextBox_KeyPress
                End With
            End If
        End If
    End Sub

End Class
