''' <summary>
''' Edits the settings of one door. The constructor finds the door row in gdtDoors from the node
''' selected in frmMain.tvSystem and sets the tab, label and column captions from resources. Load
''' copies that row into the controls. btnChange_Click packs the controls back into a copy of the
''' row and sends it to the server. Several output, input and time-zone settings are integer
''' bitmasks with one bit per checkbox or grid row, so Load and btnChange_Click must use the same
''' bit order. tvSystem is disabled while the form is open, and rowDoor is shared by every handler.
''' </summary>
Public Class frmDoor

    ''' <summary>
    ''' Filled in Load from glistControllerTypes for the door's controller; its FI and FO values set
    ''' how many numbered checkboxes stay visible.
    ''' </summary>
    Dim stCT As New stControllerType
    Dim X As Integer
    Dim Q As String
    ''' <summary>
    ''' btnChange_Click copies this row's ItemArray into a new row instead of editing it in place,
    ''' then compares the two rows to decide whether anything is sent.
    ''' </summary>
    Dim rowDoor As DataRow
    Private Sub frmDoor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the disabling done in Load, so the tree is usable again however the form is
        ' closed.
        frmMain.tvSystem.Enabled = True
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        Try
            ' The node's Name must hold the door's integer primary key; a non-numeric Name makes
            ' CInt throw, and the Catch below logs it.
            rowDoor = gdtDoors.Rows.Find(CInt(frmMain.tvSystem.SelectedNode.Name))
            ' Leaving here skips all caption setup; Load then sees rowDoor is Nothing and closes
            ' the form.
            If rowDoor Is Nothing Then Exit Sub

            tabDoor.ImageList = ilIkoni

            tabAux.ImageKey = "Output2"
            tabAux.Text = My.Resources.frmDoor_tabAux_Text
            tabTZ.ImageKey = "TimeZone"
            tabTZ.Text = My.Resources.frmDoor_tabTZ_Text
            tabBasic.ImageKey = "Door0"
            tabBasic.Text = My.Resources.frmDoor_tabBasic_Text
            tabAlarm.ImageKey = "Door0001"
            tabAlarm.Text = My.Resources.frmDoor_tabAlarm_Text


            chkEnable.Text = My.Resources.frmDoor_lblEnableDoor_Text
            chkDoorEnabledByTZ.Text = My.Resources.frmDoor_chkDoorEnabledByTZ_Text
            lblName.Text = My.Resources.frmDoor_Label1_Text
            lblType.Text = My.Resources.frmDoor_lblType_Text
            Label3.Text = My.Resources.frmDoor_Label3_Text
            Label2.Text = My.Resources.frmDoor_Label2_Text
            Label4.Text = My.Resources.frmDoor_Label4_Text
            Label5.Text = My.Resources.frmDoor_Label5_Text
            Label6.Text = My.Resources.frmDoor_Label6_Text
            Label11.Text = My.Resources.frmDoor_Label11_Text
            chkEnableSensor.Text = My.Resources.frmDoor_lblEnableDS_Text
            lblDSType.Text = My.Resources.frmDoor_lblDSType_Text
            lblPBType.Text = My.Resources.frmDoor_lblPBType_Text
            cbPBEnable.Text = My.Resources.frmDoor_lblPBEnable_Text
            checkPBEnabledByTZ.Text = My.Resources.frmDoor_checkPBEnabledByTZ_Text

            lblCamera.Text = My.Resources.Camera

            ' The none entry is added first and also made the default text, so a door whose Camera
            ' value matches no camera's RedBr shows none.
            comboCameras.Items.Add(My.Resources.strNone)

            comboCameras.Text = My.Resources.strNone

            For Each rowCam As DataRow In gdtCameras.Rows
                comboCameras.Items.Add(rowCam("Name").ToString)
                ' Cameras are matched by their RedBr value, not by name; on save the name is
                ' mapped back to RedBr.
                If CInt(rowDoor("Camera")) = CInt(rowCam("RedBr")) Then
                    comboCameras.Text = rowCam("Name").ToString
                End If
            Next

            lblOutputs.Text = My.Resources.frmDoor_groupOUT_Text
            Label8.Text = My.Resources.frmDoor_Label8_Text
            Label16.Text = My.Resources.frmDoor_Label16_Text

            lblInputs.Text = My.Resources.frmDoor_groupIN_Text
            Label14.Text = My.Resources.frmDoor_Label14_Text

            DoorEnabled.HeaderText = My.Resources.frmDoor_DoorEnabled_HeaderText
            PBEnabled.HeaderText = My.Resources.frmDoor_PBEnabled_HeaderText
            FreeAccess.HeaderText = My.Resources.frmDoor_FreeAccess_HeaderText
            Zone.HeaderText = My.Resources.frmDoor_Zone_HeaderText
            TZName.HeaderText = My.Resources.frmDoor_TZName_HeaderText
            Start.HeaderText = My.Resources.frmDoor_Start_HeaderText
            TEnd.HeaderText = My.Resources.frmDoor_TEnd_HeaderText

            lblAlarmOutputs.Text = My.Resources.frmDoor_groupOUT_Text
            Label7.Text = My.Resources.frmDoor_Label7_Text
            Label9.Text = My.Resources.frmDoor_Label9_Text
            Label10.Text = My.Resources.frmDoor_Label10_Text
            Label12.Text = My.Resources.frmDoor_Label12_Text

            rbDeactFO_ByDoorSensor.Text = My.Resources.frmDoor_rbDeactFO_ByDoorSensor_Text
            rbDeactFO_ByFOSetting.Text = My.Resources.frmDoor_rbDeactFO_ByFOSetting_Text

            btnChange.Text = My.Resources.frmDoor_btnChange_Text

        Catch ex As Exception
            ' The failure is written to the event table with the Exception icon, and the form
            ' still opens.
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try

    End Sub


    Private Sub frmDoor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any statement that throws from here on is skipped and the next one runs, so Load always
        ' reaches its end.
        On Error Resume Next
        Dim rowController As DataRow, T As String()

        If rowDoor Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        frmMain.tvSystem.Enabled = False

        btnChange.Enabled = True

        Me.Text = frmMain.tvSystem.SelectedNode.FullPath

        dgvTZ.Rows.Clear()

        ' The Basic tab icon follows the door type; for example, Type 2 selects the image key
        ' "Door2".
        tabBasic.ImageKey = "Door" & rowDoor.Item("Type").ToString

        txtName.Text = rowDoor.Item("Name").ToString
        txtLock.Text = rowDoor.Item("LockTime").ToString
        txtClose.Text = rowDoor.Item("AjarTime").ToString
        txtAlarm.Text = rowDoor.Item("AlarmTime").ToString

        rowController = gdtControlers.Rows.Find(CInt(rowDoor.Item("Controller")))

        ' gintCT is assigned before the Find call that follows, which is given no other value than
        ' the FindControllerType_By_RedBr predicate.
        gintCT = rowController.Item("Type")
        stCT = glistControllerTypes.Find(AddressOf FindControllerType_By_RedBr)

        ' Each checkbox's Text is its input number; boxes numbered above stCT.FI are hidden, and
        ' the rest are checked from the DisableByFI bitmask.
        For Each Q As CheckBox In flpDisableDoorByInput.Controls
            If CInt(Q.Text) > stCT.FI Then
                Q.Visible = False
            Else
                Q.Visible = True

                For X = 1 To stCT.FI
                    Select Case Q.Name
                        Case "cbDI" & X.ToString
                            ' Checkbox cbDIn reads bit n-1; for example, DisableByFI = 5 and X = 3
                            ' gives 5 And 4 = 4, so cbDI3 is checked.
                            Q.Checked = (CInt(rowDoor.Item("DisableByFI")) And CInt(2 ^ (X - 1))) > 0
                    End Select
                Next
            End If
        Next

        chkEnableSensor.Checked = rowDoor.Item("EnableSensor")
        chkEnable.Checked = rowDoor.Item("Enable")

        rbDSNC.Checked = rowDoor.Item("SensorNC")
        ' Both radios are set from one boolean, so exactly one of NC or NO is selected.
        rbDSNO.Checked = Not CBool(rowDoor.Item("SensorNC"))

        rbPBNC.Checked = rowDoor.Item("PBNC")
        rbPBNO.Checked = Not CBool(rowDoor.Item("PBNC"))
        cbPBEnable.Checked = rowDoor.Item("PBEnable")


        ' The stored Type is used directly as the combo index, so the order of cboType items must
        ' match the stored type numbers.
        cboType.SelectedIndex = rowDoor.Item("Type")
        chkDoorEnabledByTZ.Checked = rowDoor.Item("DREnabledByTZ")
        checkPBEnabledByTZ.Checked = rowDoor.Item("PBEnabledByTZ")

        ' The stored flag is inverted against this radio: True in ResetAlarmOutByDS means the
        ' FO-setting option is selected.
        rbDeactFO_ByDoorSensor.Checked = Not CBool(rowDoor.Item("ResetAlarmOutByDS"))
        rbDeactFO_ByFOSetting.Checked = rowDoor.Item("ResetAlarmOutByDS")

        ' The same pattern repeats for the five output groups. Each group has its own name prefix
        ' and column, here cbLegaly and FreeOut, and visibility is limited by stCT.FO.
        For Each Q As CheckBox In flpLegalyOpenActivateOutput.Controls
            If CInt(Q.Text) > stCT.FO Then
                Q.Visible = False
            Else
                Q.Visible = True
                For X = 1 To stCT.FO
                    If Q.Name = "cbLegaly" & X.ToString Then Q.Checked = (CInt(rowDoor.Item("FreeOut")) And CInt(2 ^ (X - 1))) > 0
                Next
            End If
        Next

        For Each Q As CheckBox In flpPushButtonPressedActivate.Controls
            If CInt(Q.Text) > stCT.FO Then
                Q.Visible = False
            Else
                Q.Visible = True
                For X = 1 To stCT.FO

                    If Q.Name = "cbPBO" & X.ToString Then Q.Checked = (CInt(rowDoor.Item("PBFO")) And CInt(2 ^ (X - 1))) > 0
                Next
            End If
        Next

        For Each Q As CheckBox In flpDoorForcedOutput.Controls
            If CInt(Q.Text) > stCT.FO Then
                Q.Visible = False
            Else
                Q.Visible = True
                For X = 1 To stCT.FO

                    If Q.Name = "cbForced" & X.ToString Then Q.Checked = (CInt(rowDoor.Item("ForcedFO")) And CInt(2 ^ (X - 1))) > 0
                Next
            End If
        Next

        For Each Q As CheckBox In flpDoorLeftOpenOutput.Controls
            If CInt(Q.Text) > stCT.FO Then
                Q.Visible = False
            Else
                Q.Visible = True
                For X = 1 To stCT.FO
                    If Q.Name = "cbAjar" & X.ToString Then Q.Checked = (CInt(rowDoor.Item("AjarFO")) And CInt(2 ^ (X - 1))) > 0
                Next
            End If
        Next

        ' This panel is paired with the cbLeft names and the AlarmFO column, and the cbAjar panel
        ' above with AjarFO; btnChange_Click keeps the same pairing.
        For Each Q As CheckBox In flpDoorOpenTooLongOutput.Controls
            If CInt(Q.Text) > stCT.FO Then
                Q.Visible = False
            Else
                Q.Visible = True
                For X = 1 To stCT.FO
                    If Q.Name = "cbLeft" & X.ToString Then Q.Checked = (CInt(rowDoor.Item("AlarmFO")) And CInt(2 ^ (X - 1))) > 0
                Next
            End If
        Next

        dgvTZ.Rows.Clear()
        ' The controller's TZ text holds four comma-separated fields per zone; only the first
        ' three are shown, so 24 zones need at least 95 fields.
        T = Split(rowController.Item("TZ").ToString, ",")

        For X = 0 To 23
            ' Zone X+1 uses bit 23-X, so zone 1 is the highest bit (2^23 = 8388608) and zone 24 is
            ' bit 0. Zone 2 (X = 1) takes T(4), T(5) and T(6) for its name, start and end.
            dgvTZ.Rows.Add((CInt(rowDoor("EnableTZ")) And CInt(2 ^ (23 - X))) > 0,
                           (CInt(rowDoor("PBEnableByTZ")) And CInt(2 ^ (23 - X))) > 0,
                           ((CInt(rowDoor("FATZ")) And CInt(2 ^ (23 - X))) > 0).ToString, (X + 1).ToString,
                           T(X * 4), T(X * 4 + 1), T(X * 4 + 2))
        Next
        tabDoor.SelectedTab = tabBasic
    End Sub

    Private Sub btnChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChange.Click
        On Error Resume Next

        ' Fields are checked in order, and only the first failing one is focused and, for the time
        ' fields, cleared. KeyPress lets only digits in, so the accepted range is 0 to 255.
        If txtName.TextLength = 0 Then
            ActiveControl = txtName
            Exit Sub
        ElseIf Not IsNumeric(txtLock.Text) Or CInt(txtLock.Text) > 255 Then
            txtLock.Clear()
            ActiveControl = txtLock
            Exit Sub
        ElseIf Not IsNumeric(txtClose.Text) Or CInt(txtClose.Text) > 255 Then
            txtClose.Clear()
            ActiveControl = txtClose
            Exit Sub
        ElseIf Not IsNumeric(txtAlarm.Text) Or CInt(txtAlarm.Text) > 255 Then
            txtAlarm.Clear()
            ActiveControl = txtAlarm
            Exit Sub
        End If

        ' The button is disabled so a second click cannot send the row twice; it is enabled
        ' again if the send fails.
        btnChange.Enabled = False

        Dim rowDoorNew As DataRow = gdtDoors.NewRow
        Dim bytes() As Byte
        Dim cnt2 As Integer
        Dim LOAout As Integer, PBout As Integer, FOutDOut As Integer, LOtoutAIn As Integer, ForcedFO As Integer
        Dim cntDITZ As Integer, cntFATZ As Integer

        ' Copying every column first keeps values the form does not edit, such as the key and
        ' Controller, unchanged in the new row.
        rowDoorNew.ItemArray = rowDoor.ItemArray
        rowDoorNew.Item("Name") = txtName.Text

        X = 0

        For Each chBoxDisableByFI As CheckBox In flpDisableDoorByInput.Controls
            If chBoxDisableByFI.Checked Then
                ' Here the bit comes from the checkbox Text, while Load matches by the cbDIn name,
                ' so each box's Text and name number must agree. For example, boxes 1 and 3
                ' checked gives 1 + 4 = 5.
                X += CInt(2 ^ (CInt(chBoxDisableByFI.Text) - 1))
            End If
        Next

        rowDoorNew.Item("DisableByFI") = X

        LOAout = 0 : PBout = 0 : FOutDOut = 0 : LOtoutAIn = 0 : ForcedFO = 0
        For Each chBoxLegalyActivateOutput As CheckBox In flpLegalyOpenActivateOutput.Controls
            If chBoxLegalyActivateOutput.Checked Then
                ' The names cbLegaly1 to cbLegaly8 map to bits 0 to 7, the inverse of the matching
                ' loop in Load.
                For X = 1 To 8
                    If chBoxLegalyActivateOutput.Name = "cbLegaly" & X.ToString Then LOAout += CInt(2 ^ (X - 1))
                Next
            End If
        Next

        For Each chBoxPBActivateOutput As CheckBox In flpPushButtonPressedActivate.Controls
            If chBoxPBActivateOutput.Checked Then
                For X = 1 To 8
                    If chBoxPBActivateOutput.Name = "cbPBO" & X.ToString Then PBout += CInt(2 ^ (X - 1))
                Next
            End If
        Next

        For Each chBoxForcedOutput As CheckBox In flpDoorForcedOutput.Controls
            If chBoxForcedOutput.Checked Then
                For X = 1 To 8
                    If chBoxForcedOutput.Name = "cbForced" & X.ToString Then ForcedFO += CInt(2 ^ (X - 1))
                Next
            End If
        Next

        For Each chBoxAjarOutput As CheckBox In flpDoorLeftOpenOutput.Controls
            If chBoxAjarOutput.Checked Then
                For X = 1 To 8
                    If chBoxAjarOutput.Name = "cbAjar" & X.ToString Then FOutDOut += CInt(2 ^ (X - 1))
                Next
            End If
        Next

        For Each chBoxLeftOPenOutput As CheckBox In flpDoorOpenTooLongOutput.Controls
            If chBoxLeftOPenOutput.Checked Then
                For X = 1 To 8
                    If chBoxLeftOPenOutput.Name = "cbLeft" & X.ToString Then LOtoutAIn += CInt(2 ^ (X - 1))
                Next
            End If
        Next

        rowDoorNew.Item("FreeOut") = LOAout

        rowDoorNew.Item("ForcedFO") = ForcedFO
        rowDoorNew.Item("AjarFO") = FOutDOut
        rowDoorNew.Item("AlarmFO") = LOtoutAIn
        rowDoorNew.Item("PBFO") = PBout

        rowDoorNew.Item("EnableSensor") = chkEnableSensor.Checked
        rowDoorNew.Item("Type") = cboType.SelectedIndex
        rowDoorNew.Item("SensorNC") = rbDSNC.Checked
        rowDoorNew.Item("Enable") = chkEnable.Checked
        rowDoorNew.Item("PBNC") = rbPBNC.Checked
        rowDoorNew.Item("PBEnable") = cbPBEnable.Checked
        rowDoorNew.Item("DREnabledByTZ") = chkDoorEnabledByTZ.Checked
        rowDoorNew.Item("PBEnabledByTZ") = checkPBEnabledByTZ.Checked

        rowDoorNew.Item("LockTime") = CInt(txtLock.Text)
        rowDoorNew.Item("AjarTime") = CInt(txtClose.Text)
        rowDoorNew.Item("AlarmTime") = CInt(txtAlarm.Text)

        rowDoorNew.Item("ResetAlarmOutByDS") = Not rbDeactFO_ByDoorSensor.Checked

        cntDITZ = 0 : cnt2 = 0 : cntFATZ = 0

        ' This is the inverse of the grid fill in Load: row X sets bit 23-X in the door-enable,
        ' push-button and free-access masks from columns 0, 1 and 2.
        For X = 0 To dgvTZ.Rows.Count - 1
            If CBool(dgvTZ(0, X).Value) Then cntDITZ += CInt(2 ^ (23 - X))
            If CBool(dgvTZ(1, X).Value) Then cnt2 += CInt(2 ^ (23 - X))
            If CBool(dgvTZ(2, X).Value) Then cntFATZ += CInt(2 ^ (23 - X))
        Next

        rowDoorNew.Item("FATZ") = cntFATZ
        rowDoorNew.Item("EnableTZ") = cntDITZ
        rowDoorNew.Item("PBEnableByTZ") = cnt2
        ' Stays 0 unless the combo text equals a camera name, so choosing none stores 0.
        rowDoorNew.Item("Camera") = 0

        For Each objRow As DataRow In gdtCameras.Rows
            If comboCameras.Text = objRow("Name").ToString Then
                rowDoorNew.Item("Camera") = CInt(objRow("RedBr"))
                Exit For
            End If
        Next


        ' A message is built only when this reports a difference between the original and the
        ' edited row; otherwise the user is told nothing changed and the form still closes.
        If fnHasChangesInDATAROW_PutNULLs(rowDoor, rowDoorNew) Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.Door)
            ' The message is the Door tree-image type, the constant 2, a two-byte length, and then
            ' the serialized, compressed row.
            glistMessageForServer.Add(2)

            bytes = fnSerializeAndCompressDATAROW(rowDoorNew)
            If Not IsNothing(bytes) Then
                ' The length goes low byte first; for example, 300 bytes are sent as 44 then 1.
                glistMessageForServer.Add(bytes.Count And 255)
                glistMessageForServer.Add((bytes.Count >> 8) And 255)
                glistMessageForServer.AddRange(bytes)
                ' If the send fails, the form stays open with the button re-enabled, so the user's
                ' edits are kept for another try.
                If frmKomunikacija.fnSendCommandToServer() = False Then
                    Dim frmNotify As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmNotify.Show()
                    btnChange.Enabled = True
                    Exit Sub
                End If
            End If
        Else
            Dim frmNotify As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frmNotify.Show()
        End If

        ' Closing here runs FormClosing, which re-enables the main tree.
        Me.Close()
    End Sub

    Private Sub txtLock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLock.KeyPress, txtClose.KeyPress, txtAlarm.KeyPress
        X = AscW(e.KeyChar)
        ' Only codes 48 to 57 (digits 0 to 9) and 8 (backspace) pass; any other key is marked
        ' handled, so it never reaches the text box.
        e.Handled = Not ((X > 47 And X < 58) Or X = 8)
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Which characters are allowed in the name is decided by fnCheckNameBoxKeypress; a True
        ' result blocks the key.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub


    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the doors.html topic of the application's help file; a failure is logged like
            ' the constructor's.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "doors.html")
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
End Class
