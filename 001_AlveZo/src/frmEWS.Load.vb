' Fills the controller settings form when it opens, either with defaults for a new controller or
' from that controller's saved row in gdtControlers. The selected type (stCTX) sets how many door,
' reader, FI, time-zone and holiday entries are shown. Stored bit masks and comma-separated
' strings are unpacked into checkboxes and grids. Everything is read through rowShadow, a detached
' copy of the saved row, so the row in gdtControlers is not changed during loading. Any exception
' is logged to the event table, and the rest of the load is skipped.
Imports System
Imports System.IO.FileStream
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Partial Public Class frmEWS
    Inherits Form

    ''' <summary>
    ''' blnNewController picks the branch: defaults for a new controller, or values from the row
    ''' keyed by the selected tree node.
    ''' </summary>
    Private Sub frmController_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dr As DataRow
        Dim nPos As Integer
        Dim rowSite As DataRow
        Try
            ' The wait cursor is reset at the end, after the Try block, so it is restored even
            ' when an exception is logged.
            Cursor = Cursors.WaitCursor
            Text = frmMain.tvSystem.SelectedNode.FullPath
            cbType.Enabled = blnNewController ' mozamisli zosto e ova vaka

            dgvTZ.Rows.Clear()
            dgvHolidays.Rows.Clear()

            cbSite.Items.Clear()
            ' Lists every site name and selects the first, so with no sites the combo stays empty.
            For Each dr In gdtSites.Rows
                cbSite.Items.Add(dr.Item("Name").ToString)
            Next
            If gdtSites.Rows.Count > 0 Then
                cbSite.Text = gdtSites.Rows(0).Item("Name").ToString
            End If

            ' Clears every option checkbox before either branch runs, so no state is left over
            ' from an earlier load.
            For Each cbX In flpMantrapDoors.Controls
                cbX.Checked = False
            Next
            For Each cbX In groupAPB1.Controls
                cbX.Checked = False
            Next

            For Each cbX In groupAPB2.Controls
                cbX.Checked = False
            Next

            For Each cbX In groupEntry1.Controls
                cbX.Checked = False
            Next
            For Each cbX In groupEntry2.Controls
                cbX.Checked = False
            Next

            For Each cbX In groupAPB_FI1.Controls
                cbX.Checked = False
            Next
            For Each cbX In groupAPB_FI2.Controls
                cbX.Checked = False
            Next

            ' The ratio and user-memory controls are shown only when an existing controller is
            ' being edited.
            btnChangeRatio.Visible = Not blnNewController
            cbRatio.Visible = Not blnNewController
            lblUserMemory.Visible = Not blnNewController
            ' NewRow gives a detached row with the table's schema. For an existing controller it
            ' later receives a copy of the saved values through ItemArray.
            rowShadow = gdtControlers.NewRow


            ' Default time zone. For an existing controller it is kept when the stored time-zone
            ' ID is missing or unknown.
            cboTZID.Text = TimeZoneInfo.Local.DisplayName

            If blnNewController Then
                lblLiftRelayTime.Text &= " 3 " & My.Resources.Resources.Seconds
                txtName.Text = NewDeviceSerial
                ' Dashes are stripped and the rest is padded to nine digits, e.g. "12-345" gives
                ' 12345 and then "000012345". With no serial (Add controller from the tree) it
                ' starts as 000000000.
                txtSerial.Text = Format(CInt(Val(Replace(NewDeviceSerial, "-", ""))), "000000000")
                ' A new controller starts as the first type in glistControllerTypes, with that
                ' type's first ratio.
                stCTX = glistControllerTypes(0)
                cbRatio.Text = stCTX.Ratio(0)
                cbRecycle.Checked = True


                'Holidays,RangesHolidays
                For X = 1 To stCTX.TZ
                    ' Each time zone covers the whole day, from midnight plus 0 minutes to
                    ' midnight plus 1439 minutes (23:59), with all eight day columns checked.
                    dgvTZ.Rows.Add(New Object() {X.ToString, My.Resources.Resources.TimeZone & X.ToString, Now.Date, Now.Date.AddMinutes(1439), True, True, True, True, True, True, True, True})
                Next

                For X = 1 To stCTX.Holidays
                    dgvHolidays.Rows.Add(New Object() {X.ToString, My.Resources.Resources.Holiday & X.ToString, False, DateSerial(2010, 1, 1)})
                Next
                ' Ranged-holiday rows are numbered after the plain holidays, so their numbers
                ' continue from stCTX.Holidays + 1.
                For X = stCTX.Holidays + 1 To stCTX.RangedHolidays + 33
                    dgvHR.Rows.Add(New Object() {X.ToString, False, My.Resources.Resources.Holiday & X.ToString, False, DateSerial(2010, 1, 1), DateSerial(2010, 1, 1)})
                Next

                'Site (so nitu eden site, ostanuva prazno kako pogore)
                If gdtSites.Rows.Count > 0 Then cbSite.Text = gdtSites.Rows(0).Item("Name").ToString
                lblPortal.Visible = False
                cbPortal.Visible = False

                cbType.Text = glistControllerTypes(0).Name
                ActiveControl = txtName

                chkDisable_Communication.Checked = True
                For Each cbX In flpMantrapDoors.Controls
                    ' Each checkbox's Text is its door number, and numbers above the type's door
                    ' count are hidden.
                    If CInt(cbX.Text) > stCTX.Doors Then
                        cbX.Visible = False
                    End If
                    cbX.Checked = False
                Next
                For Each cbX In groupAPB1.Controls
                    cbX.Visible = (CInt(cbX.Text) <= stCTX.Doors)
                    cbX.Checked = False
                Next
                For Each cbX In groupAPB2.Controls
                    cbX.Visible = (CInt(cbX.Text) <= stCTX.Doors)
                    cbX.Checked = False
                Next
                For Each cbX In groupEntry1.Controls
                    cbX.Visible = (CInt(cbX.Text) <= stCTX.Doors)
                    cbX.Checked = False
                Next
                For Each cbX In groupEntry2.Controls
                    ' The second entry group is limited by the reader count, not the door count.
                    cbX.Visible = (CInt(cbX.Text) <= stCTX.Readers)
                    cbX.Checked = False
                Next
                txtTimeout1.Text = "30"
                txtTimeout2.Text = "30"
                dtpResetTme1.Text = "00:00"
                dtpResetTme2.Text = "00:00"
                dtpResetTme1.Checked = True
                dtpResetTme2.Checked = True
                cbResetAPBonPower1.Checked = False
                cbResetAPBonPower2.Checked = False
                chkGlobalFire.Checked = False
                chkLift.Checked = False
                Dim str As String = My.Resources.Resources.Floor
                ' Creates 4 relay groups of 8, giving 32 floors. For example, X=1, Y=3 gives group
                ' 2, relay 3, named Floor 11.
                For X = 0 To 3
                    For Y = 1 To 8
                        dgvFloors.Rows.Add(New Object() {(X + 1).ToString, Y.ToString, str & " " & (X * 8 + Y).ToString})
                    Next
                Next
            Else
                ' The selected tree node's Name holds the controller's key. If no row has that
                ' key, the form closes at the Else below.
                rowContr = gdtControlers.Rows.Find(CInt(frmMain.tvSystem.SelectedNode.Name))

                If rowContr IsNot Nothing Then
                    rowShadow.ItemArray = rowContr.ItemArray
                    gintCT = CInt(rowShadow.Item("Type"))
                    ' gintCT is set just before the search. The predicate receives only each list
                    ' entry, so the value it matches against has to come from shared state set
                    ' beforehand.
                    stCTX = glistControllerTypes.Find(AddressOf FindControllerType_By_RedBr)

                    txtName.Text = rowShadow.Item("Name").ToString
                    cbType.Text = stCTX.Name
                    txtSerial.Text = Format(CInt(rowShadow.Item("Serial")), "000000000")
                    chkDisable_Communication.Checked = rowShadow.Item("Pool")
                    ' RatioVal and Ratio are parallel lists, so the stored number selects the
                    ' display text at the same index. If nothing matches, cbRatio keeps its text.
                    For X = 0 To stCTX.RatioVal.Count - 1
                        If stCTX.RatioVal.Item(X) = CInt(rowShadow.Item("Ratio")) Then
                            cbRatio.Text = stCTX.Ratio.Item(X)
                        End If
                    Next

                    Try
                        ' An empty or unknown ID throws, and the empty Catch keeps the local zone
                        ' name set earlier.
                        cboTZID.Text = TimeZoneInfo.FindSystemTimeZoneById(rowShadow.Item("TimeZone").ToString).DisplayName
                    Catch
                    End Try
                    lblPortal.Visible = True
                    cbPortal.Visible = True
                    cbPortal.Items.Clear()
                    For Each crt In glistPortals
                        cbPortal.Items.Add(crt.Name)
                    Next
                    ' The portal shown is the text of the controller node's parent in the tree.
                    cbPortal.SelectedItem = frmMain.tvSystem.SelectedNode.Parent.Text
                    Dim localTimezone = TimeZoneInfo.Local
                    lblLocalTZID.Text = localTimezone.DisplayName
                    lblLocalTZDaylightName.Text = localTimezone.DaylightName
                    lblLocalTZTime.Text = Format(Now, "HH:mm  dddd dd MMMM yyyy")

                    lblLocalTZSupportDST.Text = My.Resources.Resources.strNo
                    lblLocalTZStartDate.Text = "-"
                    lblLocalTZEndDate.Text = "-"

                    If localTimezone.SupportsDaylightSavingTime Then
                        lblLocalTZSupportDST.Text = My.Resources.Resources.strYes
                        Dim supportRule As TimeZoneInfo.AdjustmentRule() = localTimezone.GetAdjustmentRules()
                        If supportRule.Length > 0 Then
                            For Each rule As TimeZoneInfo.AdjustmentRule In supportRule
                                ' Only the adjustment rule whose period contains the current
                                ' moment is used. Its start and end transitions go through
                                ' fnDSTDay, and the results are shown as dates.
                                If Now > rule.DateStart AndAlso Now < rule.DateEnd Then
                                    lblLocalTZStartDate.Text = Format(fnDSTDay(rule.DaylightTransitionStart), "dd MMM yyyy")
                                    lblLocalTZEndDate.Text = Format(fnDSTDay(rule.DaylightTransitionEnd), "dd MMM yyyy")
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    cbRecycle.Checked = rowShadow.Item("Recycle")

                    ' Always reads 24 time zones from columns TZName1..24, TZPocetok1..24 and
                    ' TZKraj1..24.
                    For X = 1 To 24
                        dgvTZ.Rows.Add(New Object() {(X).ToString, rowShadow.Item("TZName" & X.ToString).ToString, CDate(rowShadow.Item("TZPocetok" & X.ToString)), CDate(rowShadow.Item("TZKraj" & X.ToString))})
                        For Y = 4 To 11
                            ' Grid columns 4 to 11 map to bits 0 to 7 of TZWDn. For example, TZWD1
                            ' = 5 (binary 101) checks columns 4 and 6 of the first row.
                            dgvTZ.Item(Y, X - 1).Value = (CInt(rowShadow.Item("TZWD" & X.ToString)) And CInt(2 ^ (Y - 4))) > 0
                        Next
                    Next
                    ' Holidays is one comma-separated list. Each plain holiday takes three fields,
                    ' then each ranged holiday takes five. If the list is too short, the defaults
                    ' are used instead.
                    Dim strSplitted = Split(rowShadow.Item("Holidays").ToString, ",")
                    If strSplitted.Count >= 3 * stCTX.Holidays Then
                        For X = 0 To stCTX.Holidays - 1
                            ' The fields are name, date and flag, but the grid order is name, flag
                            ' and date. Dates must be invariant M/d/yyyy, for example 12/25/2010,
                            ' or ParseExact throws and the load is aborted.
                            dgvHolidays.Rows.Add(New Object() {(X + 1).ToString, strSplitted(X * 3), CBool(strSplitted(X * 3 + 2)), Date.ParseExact(strSplitted(X * 3 + 1), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)})
                        Next
                    Else
                        For X = 1 To stCTX.Holidays
                            dgvHolidays.Rows.Add(New Object() {(X).ToString, My.Resources.Resources.Holiday & X.ToString, False, DateSerial(2010, 1, 1)})
                        Next
                    End If
                    If strSplitted.Count >= 3 * stCTX.Holidays + 5 * stCTX.RangedHolidays Then
                        For X = 1 To stCTX.RangedHolidays
                            ' Ranged holidays start after the plain fields. For example, with 2
                            ' holidays, the first range begins at index 6 and the second at index
                            ' 11.
                            nPos = stCTX.Holidays * 3 + (X - 1) * 5

                            ' The first two fields of each range go into the grid swapped, the
                            ' second field before the first, followed by a flag and two M/d/yyyy
                            ' dates.
                            dgvHR.Rows.Add(New Object() {(X + stCTX.Holidays).ToString, strSplitted(nPos + 1), strSplitted(nPos), strSplitted(nPos + 2), Date.ParseExact(strSplitted(nPos + 3), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture), Date.ParseExact(strSplitted(nPos + 4), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)})
                        Next
                    Else
                        For X = stCTX.Holidays + 1 To stCTX.RangedHolidays + 33
                            dgvHR.Rows.Add(New Object() {(X).ToString, False, My.Resources.Resources.Holiday & X.ToString, False, DateSerial(2010, 1, 1), DateSerial(2010, 1, 1)})
                        Next
                    End If


                    ' Finds the site by its stored key. If the key is not found, the first site
                    ' chosen above stays selected.
                    rowSite = gdtSites.Rows.Find(CInt(rowShadow.Item("Site")))
                    If rowSite IsNot Nothing Then
                        cbSite.Text = rowSite.Item("Name").ToString
                    End If

                    For Each cbX In flpMantrapDoors.Controls
                        If CInt(cbX.Text) > stCTX.Doors Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            ' Bit n-1 of Mantrap marks door n. For example, Mantrap = 5 checks
                            ' doors 1 and 3.
                            If (CInt(rowShadow.Item("Mantrap")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0 Then
                                cbX.Checked = True
                            Else
                                cbX.Checked = False
                            End If
                        End If

                    Next
                    dtpResetTme1.Value = CDate(rowShadow.Item("APB1ResetTime"))
                    dtpResetTme1.Checked = CBool(rowShadow.Item("APB1EnableReset"))
                    dtpResetTme2.Value = CDate(rowShadow.Item("APB2ResetTime"))
                    dtpResetTme2.Checked = CBool(rowShadow.Item("APB2EnableReset"))
                    txtTimeout1.Text = rowShadow.Item("APB1Timeout").ToString
                    txtTimeout2.Text = rowShadow.Item("APB2Timeout").ToString

                    ' DisplayLanguage is used as an index into gstrLanguageFull.
                    ComboDisplayLanguage.Text = gstrLanguageFull(rowShadow.Item("DisplayLanguage"))

                    For Each cbX In groupAPB1.Controls
                        If CInt(cbX.Text) > stCTX.Doors Then
                            cbX.Visible = False
                        Else

                            cbX.Visible = True
                            ' The APB reader masks and entry masks below use the same rule: bit
                            ' n-1 stands for checkbox n.
                            cbX.Checked = (CInt(rowShadow.Item("APB1Readers")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0
                        End If
                    Next
                    For Each cbX In groupAPB2.Controls
                        If CInt(cbX.Text) > stCTX.Doors Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            cbX.Checked = ((CInt(rowShadow.Item("APB2Readers")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0)
                        End If
                    Next

                    For Each cbX In groupEntry1.Controls
                        If CInt(cbX.Text) > stCTX.Doors Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            cbX.Checked = (CInt(rowShadow.Item("APB1EntryType")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0
                        End If

                    Next
                    For Each cbX In groupEntry2.Controls
                        If CInt(cbX.Text) > stCTX.Readers Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            cbX.Checked = (CInt(rowShadow.Item("APB2EntryType")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0
                        End If
                    Next

                    For Each cbX In groupAPB_FI1.Controls
                        ' The fire-input reset masks are limited by the type's FI count rather
                        ' than its doors.
                        If CInt(cbX.Text) > stCTX.FI Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            cbX.Checked = (CInt(rowShadow.Item("APB1ResetFI")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0
                        End If
                    Next
                    For Each cbX In groupAPB_FI2.Controls
                        If CInt(cbX.Text) > stCTX.FI Then
                            cbX.Visible = False
                        Else
                            cbX.Visible = True
                            cbX.Checked = (CInt(rowShadow.Item("APB2ResetFI")) And CInt(2 ^ (CInt(cbX.Text) - 1))) > 0
                        End If
                    Next

                    ' Bit 0 of APBPowerReset belongs to APB group 1, and bit 1 to group 2. For
                    ' example, 3 checks both.
                    cbResetAPBonPower1.Checked = (CInt(rowShadow.Item("APBPowerReset")) And 1) > 0
                    cbResetAPBonPower2.Checked = (CInt(rowShadow.Item("APBPowerReset")) And 2) > 0

                    ' The checkbox is passed ByRef, so a value that cannot be parsed leaves it
                    ' unchecked.
                    Boolean.TryParse(rowShadow("Lift").ToString(), chkLift.Checked)
                    ' The lift relay time is taken from door 1 of this controller. A LockTime of 0
                    ' is shown as toggle, and any other value as seconds.
                    Dim drTemp = gdtDoors.Select("Door = 1 AND Controller =" & rowShadow("RedBr").ToString()).FirstOrDefault()
                    If drTemp Is Nothing Then
                        ' This line replaces the label text, while the branches below append to
                        ' the existing text.
                        lblLiftRelayTime.Text = My.Resources.Resources.lblLiftRelayTime & " = ?"
                    Else
                        X = drTemp("LockTime")

                        If X = 0 Then
                            lblLiftRelayTime.Text &= My.Resources.Resources.Toggle
                        Else
                            lblLiftRelayTime.Text &= " " & X.ToString() & " " & My.Resources.Resources.Seconds
                        End If
                    End If

                    ' Floors holds 32 names. Floor (X*8+Y) is at index X*8+Y-1. For example, group
                    ' 2 relay 3 reads index 10. With fewer than 32 entries the default names are
                    ' used.
                    strSplitted = Split(rowShadow.Item("Floors").ToString, ",")
                    If strSplitted.Length < 32 Then
                        Dim str As String = My.Resources.Resources.Floor
                        For X = 0 To 3
                            For Y = 1 To 8
                                dgvFloors.Rows.Add(New Object() {(X + 1).ToString, Y.ToString, str & " " & (X * 8 + Y).ToString})
                            Next
                        Next
                    Else
                        For X = 0 To 3
                            For Y = 1 To 8
                                dgvFloors.Rows.Add(New Object() {(X + 1).ToString, Y.ToString, strSplitted(X * 8 + Y - 1)})
                            Next
                        Next
                    End If

                    Try
                        chkGlobalFire.Checked = rowShadow.Item("GlobalFire")

                        For Each row As DataRow In gdtGAPB.Rows
                            ' Each global APB row lists controller keys separated by commas.
                            ' Splitting them makes the match exact, so key 1 does not match 11.
                            If Split(row.Item("Controlers").ToString, ",").Contains(rowShadow.Item("RedBr").ToString) Then
                                ' If the controller belongs to a global APB group, the group name
                                ' is appended. The local APB groups are then disabled, and the
                                ' lift option is switched off.
                                lblGAPBInfo.Visible = True
                                lblGAPBInfo.Text &= row.Item("Name").ToString()
                                gbAPB1.Enabled = False
                                gbAPB2.Enabled = False
                                chkLift.Checked = False
                                chkLift.Enabled = False
                                lblLiftNotAvailable.Text = My.Resources.Resources.LiftNotAvailable

                            End If
                        Next
                    Catch ex As Exception
                        ' Any failure in this block, such as a missing column in the cached
                        ' tables, only shows a message. Loading then continues.
                        MsgBox(My.Resources.Resources.ClearCasheMessage)
                    End Try

                    dtpCounterResetTime.Text = rowShadow.Item("CounterResetTime").ToString

                    Dim CounterResetDays As Byte = rowShadow.Item("CounterResetDays")
                    For Each chk As CheckBox In flpCounterResetDays.Controls.OfType(Of CheckBox)()
                        ' Each day checkbox's Tag holds its bit. For example, Tag 4 with
                        ' CounterResetDays 6 is checked.
                        chk.Checked = (CByte(chk.Tag) And CounterResetDays) > 0
                    Next

                    Dim CounterResetByInput As Byte = rowShadow.Item("CounterResetByInputs")
                    ' 0 means no input reset, and 1 or 2 selects the input. Other nonzero values
                    ' enable the option but select neither radio button.
                    checkCounterResetByInput.Checked = (CounterResetByInput > 0)
                    rbCounterResetByInput1.Checked = (CounterResetByInput = 1)
                    rbCounterResetByInput2.Checked = (CounterResetByInput = 2)

                    txtCounterTreshold.Text = CInt(rowShadow.Item("CounterThreshold")).ToString

                    Dim CounterThresholdRelay As Byte = rowShadow.Item("CounterThresholdRelay")
                    ' Only the values 1 and 2 select a relay. Any other value leaves both
                    ' unchecked.
                    checkCounterTresholdRelay1.Checked = (CounterThresholdRelay = 1)
                    checkCounterTresholdRelay2.Checked = (CounterThresholdRelay = 2)

                    Dim counterBlockReaderOption As Byte = rowShadow.Item("CounterBlockReader1Option")
                    ' Bit 0 stands for users with APB and bit 1 for users without APB. The count
                    ' option below uses the same layout.
                    checkCounterBlockUsersWithAPB.Checked = (counterBlockReaderOption And 1) = 1
                    checkCounterBlockUsersWithoutAPB.Checked = (counterBlockReaderOption And 2) = 2

                    Dim counterCountUsersOption As Byte = rowShadow.Item("CounterCountUsersOption")
                    checkCounterCountUsersWithAPB.Checked = (counterCountUsersOption And 1) = 1
                    checkCounterCountUsersWithoutAPB.Checked = (counterCountUsersOption And 2) = 2

                    ' The low byte of CounterZeroCross is the 0-to-1 action and the next byte is
                    ' the 1-to-0 action. For example, 770 (0x0302) gives 2 and 3.
                    comboCounter0to1OutputAction.SelectedValue = (CInt(rowShadow.Item("CounterZeroCross")) And 255)
                    comboCounter1to0OutputAction.SelectedValue = (CInt(rowShadow.Item("CounterZeroCross")) >> 8) And 255

                    Dim counterDisplayItem As Byte = rowShadow.Item("CounterDisplay")
                    ' Only values 1 to 4 are display choices. Any other value turns the display
                    ' off and leaves 1 preselected.
                    If counterDisplayItem > 0 AndAlso counterDisplayItem < 5 Then
                        checkCounterDisplay.Checked = True
                        comboCounterDisplay.Text = counterDisplayItem.ToString()
                    Else
                        checkCounterDisplay.Checked = False
                        comboCounterDisplay.Text = "1"
                    End If
                Else
                    ' Runs when no row has the selected node's key.
                    Close()
                End If
            End If
            For X = 1 To 3 Step 2
                For Y = 1 To 8
                    ' Shades rows 8 to 15 and 24 to 31, which are relay groups 2 and 4, so
                    ' neighbouring groups are easy to tell apart.
                    dgvFloors.Rows(7 + Y).DefaultCellStyle.BackColor = Color.LightGray
                    dgvFloors.Rows(23 + Y).DefaultCellStyle.BackColor = Color.LightGray
                Next
            Next
            ' Every load opens on the basic tab with the name field focused.
            tabEWS.SelectedTab = tabBasic
            ActiveControl = txtName
        Catch ex As Exception
            ' Logs the method name and error text to the event table with the exception icon.
            ' Controls filled before the failure keep their values.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", &HFFC71585, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
        Cursor = Cursors.Default
    End Sub
End Class
