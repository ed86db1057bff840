''' <summary>
''' Lets an administrator create a new operator or edit an existing one: login name, password (new
''' only), permission flags, web language, and which doors, inputs, outputs, maps, cameras and
''' event-detail columns that operator may see or control. The constructor localises the form; Load
''' then reads the global gblnNew flag and either clears everything or unpacks the selected operator
''' row into checkboxes and four tree views. The trees are built from the global portal, controller,
''' door, input, output, map and camera tables, with check marks taken from comma-separated RedBr
''' lists. On save, btnNew_Click or btnChange_Click walks the trees and checkboxes back into those
''' lists, writes them into a DataRow, serialises it and sends it to the server behind a four-part
''' header.
''' </summary>
Public Class frmOperator
    ''' <summary>
    ''' In edit mode this is the row found by key in Load; in new mode btnNew_Click reuses it, first
    ''' for the duplicate-name lookup and then for the freshly built row.
    ''' </summary>
    Private rowOperator As DataRow
    ''' <summary>
    ''' Permission flags indexed by the Tag of each authorisation and events-window checkbox. The
    ''' declared bound 50 gives 51 slots, 0 to 50, but in edit mode the array is replaced by
    ''' whatever length the stored Dozvoli bytes convert to.
    ''' </summary>
    Private arrDozvoli(50) As Boolean
    ''' <summary>
    ''' These lists hold RedBr values as strings. Load fills them by splitting the row's comma
    ''' fields, the trees are checked by Contains against them, and subGetCheckedNodes refills them
    ''' from the trees before saving.
    ''' </summary>
    Private listHideDoors As New List(Of String)
    Private listHideInputs As New List(Of String)
    Private listHideOutputs As New List(Of String)
    Private listNoControlDoors As New List(Of String)
    ''' <summary>
    ''' Outputs whose control is withheld; filled only from FO nodes of tvControl.
    ''' </summary>
    Private listNoControlOutpus As New List(Of String)
    Private listHideMaps As New List(Of String)
    ''' <summary>
    ''' Tags of the checked user-detail and event-detail checkboxes, joined into the
    ''' AccessEventDetails column.
    ''' </summary>
    Private listAccessEventDetails As New List(Of String)
    Private listHideCameras As New List(Of String)
    ''' <summary>
    ''' Stays False while Load builds and checks the trees, so the AfterCheck handler does not
    ''' cascade parent states onto children during setup.
    ''' </summary>
    Private blnFormLoaded As Boolean

    ''' <summary>
    ''' Load disables the main users tree so its selected node, which identified the row being
    ''' edited, cannot change while this form is open; closing undoes that.
    ''' </summary>
    Private Sub frmOperator_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmMain.tvUsers.Enabled = True 'vklucuvanje tree
    End Sub

    ''' <summary>
    ''' Runs once per form instance and only sets images and localised texts; everything that
    ''' depends on the selected operator happens in Load.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        tvHide.ImageList = ilIkoni
        tvControl.ImageList = ilIkoni
        tvMaps.ImageList = ilIkoni
        tvHideCameras.ImageList = ilIkoni
        Label1.Text = My.Resources.frmOperator_Label1_Text
        ' Password fields and their labels exist only for a new operator; editing keeps the stored
        ' password untouched.
        lblPasswordManual.Visible = gblnNew
        lblPasswordManual.Text = My.Resources.PasswordRequirements
        Label2.Text = My.Resources.frmOperator_Label2_Text
        Label2.Visible = gblnNew
        txtPassword.Visible = gblnNew
        Label3.Text = My.Resources.frmOperator_Label3_Text
        Label3.Visible = gblnNew
        txtPasswordConfirm.Visible = gblnNew
        btnHide.Visible = gblnNew
        lblWebLanguage.Text = My.Resources.WebLanguage
        btnNew.Text = My.Resources.frmOperator_btnNew_Text
        btnChange.Text = My.Resources.frmOperator_btnChange_Text
        tabAuthorisation.Text = My.Resources.frmOperator_tabAuthorisation_Text
        tabHide.Text = My.Resources.frmOperator_tabHide_Text
        tabControl.Text = My.Resources.frmOperator_tabControl_Text
        tabEventsWindow.Text = My.Resources.frmOperator_tabEventsWindow_Text
        tabHideMaps.Text = My.Resources.frmOperator_tabHideMaps_Text
        tabHideCameras.Text = My.Resources.HideCameras
        chkHardware.Text = My.Resources.frmOperator_chkHardware_Text
        chkUser.Text = My.Resources.frmOperator_chkUser_Text
        chkOperator.Text = My.Resources.frmOperator_chkOperator_Text
        chkReport.Text = My.Resources.frmOperator_chkReport_Text
        chkProgram.Text = My.Resources.frmOperator_chkProgram_Text
        chkOnlineControl.Text = My.Resources.frmOperator_chkOnlineControl_Text
        chkAttendance.Text = My.Resources.frmOperator_chkAttendance_Text
        chkAttendanceReport.Text = My.Resources.frmOperator_chkAttendanceReport_Text
        chkWebReport.Text = My.Resources.frmOperator_chkWebReport_Text
        chkMapManagement.Text = My.Resources.frmOperator_chkMapManagement_Text
        chkEvents.Text = My.Resources.frmOperator_chkEvents_Text
        chkFireControl.Text = My.Resources.frmOperator_chkFireControl_Text
        cboxAccesEventDetails.Text = My.Resources.frmOperator_cboxAccesEventDetails_Text
        lblEventsWindow.Text = My.Resources.frmOperator_lblEventsWindow_Text
        chkDevice.Text = My.Resources.Device
        chkEvent.Text = My.Resources.frmOperator_chkEvent_Text
        chkUserC.Text = My.Resources.frmOperator_chkUserC_Text
        chkKey.Text = My.Resources.frmOperator_chkKey_Text
        chkCamera.Text = My.Resources.Camera
        cboxUserImage.Text = My.Resources.UserImage
        cbAPB.Text = My.Resources.frmUsers_cbAPB_Text
        cboxSingleEntry.Text = My.Resources.frmUsers_cboxSingleEntry_Text
        ' Each user-detail checkbox looks up a resource named "frmUsers_" plus its control name
        ' plus "_Text" and keeps its designer text when no such resource exists.
        For Each chk As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
            Dim s As String = My.Resources.ResourceManager.GetString("frmUsers_" & chk.Name & "_Text")
            If Not String.IsNullOrEmpty(s) Then chk.Text = s
        Next
        lblTime.Text = My.Resources.frmMain_Time_HeaderText
        lblPortal.Text = My.Resources.frmMain_Network_HeaderText
        lblControler.Text = My.Resources.frmMain_Controller_HeaderText
        lblDoor.Text = My.Resources.frmMain_Door_HeaderText
        lblReader.Text = My.Resources.frmMain_Reader_HeaderText
        lblEvent.Text = My.Resources.frmMain_Event1_HeaderText
        gbAccessEventDetails.Text = ""
        gbUserDetails.Text = My.Resources.frmUserDetaisEdit_this_Text
        gbEventDetails.Text = My.Resources.frmMain_lblEventDetails_Text

        btnClearAllEventDetails.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnClearAllUserDetails.Text = My.Resources.frmUsersFilter_btnClear_Text

        btnCheckAllEventDetails.Text = My.Resources.frmReportAccess_tsmiSelectAll_Text
        btnCheckAllUserDetails.Text = My.Resources.frmReportAccess_tsmiSelectAll_Text
        ' The tab reuses the checkbox caption set a few lines above, so this must follow that
        ' assignment.
        tabAccessEventDetails.Text = cboxAccesEventDetails.Text

        Dim I As Integer
        ' Index 0 of gstrLanguageFull is never added, so combo position k holds language index
        ' k+1; the Shadow column stores the gstrLanguageFull index, not the combo position.
        For I = 1 To gstrLanguageFull.Count - 1
            comboWebLanguage.Items.Add(gstrLanguageFull(I))
        Next I
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form on each load: flags, lists and all four trees, in that order,
    ''' because the trees read the lists to set their check marks.
    ''' </summary>
    Private Sub frmOperator_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any runtime error in a statement is skipped and execution continues with the next one,
        ' so a missing column or node leaves that part of the form unfilled rather than aborting
        ' the load.
        On Error Resume Next
        blnFormLoaded = False
        frmMain.tvUsers.Enabled = False 'isklucuvanje tree

        txtName.Enabled = gblnNew
        btnNew.Visible = gblnNew

        txtName.Clear()
        txtPassword.Clear()

        btnChange.Visible = Not gblnNew
        listHideDoors.Clear()
        listHideInputs.Clear()
        listHideOutputs.Clear()
        listNoControlDoors.Clear()
        listNoControlOutpus.Clear()
        listHideMaps.Clear()
        listHideCameras.Clear()

        ' New operator: all authorisation boxes cleared, every flag reset and the default web
        ' language shown.
        If gblnNew Then 'novposting
            For Each chk As CheckBox In Me.gbAuthorisation.Controls.OfType(Of CheckBox)
                chk.Checked = False
            Next
            Me.ActiveControl = txtName
            ' Loop bound matches the declared upper bound of arrDozvoli.
            For I As Integer = 0 To 50
                arrDozvoli(I) = False
            Next
            ' Default web language is entry 1, the first one the combo lists.
            comboWebLanguage.Text = gstrLanguageFull(1)
        Else 'promeni  OperatorInfo
            ' The selected node's Name holds the operator's RedBr, which is the primary key of
            ' gdtOperators.
            rowOperator = gdtOperators.Rows.Find(CInt(frmMain.tvUsers.SelectedNode.Name))
            If IsNothing(rowOperator) Then
                Me.Close()
            End If
            ' Shadow is an index into gstrLanguageFull; for example Shadow 2 shows
            ' gstrLanguageFull(2), the second combo item.
            comboWebLanguage.Text = gstrLanguageFull(rowOperator("Shadow"))
            ' Stored flags are bytes; each is turned into a Boolean for the checkboxes.
            arrDozvoli = Array.ConvertAll(Of Byte, Boolean)(rowOperator("Dozvoli"), AddressOf ConvertByteToBoolean)

            For Each chk As CheckBox In gbAuthorisation.Controls.OfType(Of CheckBox)
                ' A checkbox Tag larger than the stored flag array would fail here and be skipped
                ' by the error handler, leaving that box as it was.
                chk.Checked = arrDozvoli(chk.Tag)
            Next
            For Each chk As CheckBox In gbEventsWindow.Controls.OfType(Of CheckBox)
                chk.Checked = arrDozvoli(chk.Tag)
            Next

            ' The operator with RedBr 1 gets all permission, visibility and control areas locked;
            ' any other operator gets them unlocked.
            Select Case CInt(rowOperator("RedBr"))
                Case 1 'super admin
                    gbAuthorisation.Enabled = False
                    tvHide.Enabled = False
                    tvControl.Enabled = False
                    gbEventsWindow.Enabled = False
                    tvMaps.Enabled = False
                    gbAccessEventDetails.Enabled = False
                Case Else
                    gbAuthorisation.Enabled = True
                    tvHide.Enabled = True
                    tvControl.Enabled = True
                    gbEventsWindow.Enabled = True
                    tvMaps.Enabled = True

            End Select
            txtName.Text = rowOperator("Name").ToString
            Me.ActiveControl = txtPassword
            'Hide doors
            If rowOperator("HideDoors").ToString.Length > 0 Then
                ' An empty field keeps the list empty, because splitting "" would give one empty
                ' entry instead of none.
                listHideDoors = Split(rowOperator("HideDoors").ToString, ",").ToList
            End If

            'Hide inputs
            If rowOperator("HideInputs").ToString.Length > 0 Then
                listHideInputs = Split(rowOperator("HideInputs").ToString, ",").ToList
            End If
            'Hide outputs
            If rowOperator("HideOutputs").ToString.Length > 0 Then
                listHideOutputs = Split(rowOperator("HideOutputs").ToString, ",").ToList
            End If
            'NoControlDoors
            If rowOperator("NoControlDoors").ToString.Length > 0 Then
                listNoControlDoors = Split(rowOperator("NoControlDoors").ToString, ",").ToList
            End If
            'NoControlOutputs
            If rowOperator("NoControlOutputs").ToString.Length > 0 Then
                listNoControlOutpus = Split(rowOperator("NoControlOutputs").ToString, ",").ToList
            End If
            'hide maps
            If rowOperator("HideMaps").ToString.Length > 0 Then
                listHideMaps = Split(rowOperator("HideMaps").ToString, ",").ToList
            End If
            'hide access event details
            If rowOperator("AccessEventDetails").ToString.Length > 0 Then
                listAccessEventDetails = Split(rowOperator("AccessEventDetails").ToString, ",").ToList
            End If
            'hide cameras
            If rowOperator("HideCameras").ToString.Length > 0 Then
                listHideCameras = Split(rowOperator("HideCameras").ToString, ",").ToList
            End If
        End If
        'TabHide/TabControl
        tvHide.Nodes.Clear()
        tvControl.Nodes.Clear()

        '                               Name                          Text
        tvHide.Nodes.Add("Portals", My.Resources.Portals, "Portals", "Portals")
        tvControl.Nodes.Add("Portals", My.Resources.Portals, "Portals", "Portals")

        ' Portal nodes are keyed by strRedBr so controllers can find their parent by the Portal
        ' column below.
        For Each stPort As stPortal In glistPortals
            Dim Image As String
            Image = "Network"
            '                    NAME         TEXT          KEYS   IMAGEINDEX
            tvHide.Nodes("Portals").Nodes.Add(stPort.strRedBr, stPort.Name, Image, Image)
            ' The Tag repeats the image key; nothing in this form reads it back.
            tvHide.Nodes("Portals").Nodes(stPort.strRedBr).Tag = Image
            tvControl.Nodes("Portals").Nodes.Add(stPort.strRedBr, stPort.Name, Image, Image)
            tvControl.Nodes("Portals").Nodes(stPort.strRedBr).Tag = Image
        Next

        Dim contPort As TreeNode, contCon As TreeNode

        'dodadi gi dostapnite kontrolori od portalite
        For Each rowControler As DataRow In gdtControlers.Rows
            ' Looks up the same portal in both trees; a controller whose Portal value matches no
            ' portal node gets no node in either tree.
            contPort = tvHide.Nodes("Portals").Nodes(rowControler("Portal").ToString)
            contCon = tvControl.Nodes("Portals").Nodes(rowControler("Portal").ToString)
            ' Both lookups must succeed, so the hide and control trees always hold the same set of
            ' controllers.
            If Not IsNothing(contPort) AndAlso Not IsNothing(contCon) Then
                contPort.Nodes.Add(rowControler("RedBr").ToString, rowControler("Name").ToString, rowControler("Image").ToString, rowControler("Image").ToString)
                ' Descends to the new controller node so doors, inputs and outputs are added
                ' beneath it at level 3.
                contPort = contPort.Nodes(rowControler("RedBr").ToString) ' za da moze da se dodade Door,FI i FO
                contCon.Nodes.Add(rowControler("RedBr").ToString, rowControler("Name").ToString, rowControler("Image").ToString, rowControler("Image").ToString)
                contCon = contCon.Nodes(rowControler("RedBr").ToString)
                ' Doors are matched by the controller's RedBr; a door node's check comes from
                ' listHideDoors in tvHide and from listNoControlDoors in tvControl.
                For Each rowDoor As DataRow In gdtDoors.Select("Controller = " & rowControler("RedBr").ToString)
                    'add door
                    contPort.Nodes.Add(rowDoor("RedBr").ToString, rowDoor("Name").ToString, "Door" & rowDoor("Type").ToString, "Door" & rowDoor("Type").ToString)
                    contPort.Nodes(rowDoor("RedBr").ToString).Checked = listHideDoors.Contains(rowDoor("RedBr").ToString)
                    'add door Control
                    contCon.Nodes.Add(rowDoor("RedBr").ToString, rowDoor("Name").ToString, "Door" & rowDoor("Type").ToString, "Door" & rowDoor("Type").ToString)
                    contCon.Nodes(rowDoor("RedBr").ToString).Checked = listNoControlDoors.Contains(rowDoor("RedBr").ToString)
                Next
                'Inputs
                If glistControllerTypes(0).FI > 0 Then
                    ' Inputs appear only in the hide tree, under a group node keyed "FI". Whether
                    ' the group exists at all depends on the first entry of glistControllerTypes,
                    ' for every controller alike.
                    contPort.Nodes.Add("FI", My.Resources.Inputs, "Input2", "Input2")
                    For Each rowInput As DataRow In gdtFI.Select("Controller = " & rowControler("RedBr").ToString)
                        contPort.Nodes("FI").Nodes.Add(rowInput("RedBr").ToString, rowInput("Name").ToString, "Input2", "Input2")
                        contPort.Nodes("FI").Nodes(rowInput("RedBr").ToString).Checked = listHideInputs.Contains(rowInput("RedBr").ToString)
                    Next
                End If
                'Outputs
                If glistControllerTypes(0).FO > 0 Then
                    ' Outputs get an "FO" group in both trees, since they can be hidden as well as
                    ' withheld from control.
                    contPort.Nodes.Add("FO", My.Resources.Outputs, "Output2", "Output2")
                    contCon.Nodes.Add("FO", My.Resources.Outputs, "Output2", "Output2")
                    For Each rowOutput As DataRow In gdtFO.Select("Controller = " & rowControler("RedBr").ToString)
                        contPort.Nodes("FO").Nodes.Add(rowOutput("RedBr").ToString, rowOutput("Name").ToString, "Output2", "Output2")
                        contPort.Nodes("FO").Nodes(rowOutput("RedBr").ToString).Checked = listHideOutputs.Contains(rowOutput("RedBr").ToString)
                        contCon.Nodes("FO").Nodes.Add(rowOutput("RedBr").ToString, rowOutput("Name").ToString, "Output2", "Output2")
                        contCon.Nodes("FO").Nodes(rowOutput("RedBr").ToString).Checked = listNoControlOutpus.Contains(rowOutput("RedBr").ToString)
                    Next
                End If
            End If
        Next
        'proveri kontroleri
        fnCheckControllersPortals(tvControl.Nodes("Portals"))
        ' Both trees get their parent check marks derived bottom-up from the leaves, so a
        ' controller or portal shows checked only when everything under it is checked.
        fnCheckControllersPortals(tvHide.Nodes("Portals"))
        'expand
        tvHide.ExpandAll()
        tvControl.ExpandAll()
        'TabHideMap
        tvMaps.Nodes.Clear()
        tvMaps.Nodes.Add("Maps", "Maps", "Maps", "Maps")
        ' Maps are listed sorted by Name, with RedBr as the node key that listHideMaps stores.
        For Each rowMap As DataRow In gdtMaps.Select("", "Name")
            tvMaps.Nodes("Maps").Nodes.Add(rowMap("RedBr").ToString, rowMap("Name").ToString, "Map", "Map")
        Next
        ' Only direct children of the Maps root are checked from the list; the root then follows
        ' them through fnCheckControllersPortals.
        For Each mapHide As TreeNode In tvMaps.Nodes("Maps").Nodes
            mapHide.Checked = listHideMaps.Contains(mapHide.Name)
        Next
        ' The Maps root becomes checked only when every map is hidden, and stays unchecked when
        ' there are no maps, since a childless root keeps its own state.
        fnCheckControllersPortals(tvMaps.Nodes("Maps"))
        tvMaps.ExpandAll()

        'AccessEventsDetails

        For Each chkForEvent As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
            ' The checkbox Tag, as a string, is the token stored in AccessEventDetails; boxes
            ' whose Tag is absent from the list are cleared.
            chkForEvent.Checked = listAccessEventDetails.Contains(chkForEvent.Tag.ToString)
        Next
        For Each chkForEvent As CheckBox In gbEventDetails.Controls.OfType(Of CheckBox)
            chkForEvent.Checked = listAccessEventDetails.Contains(chkForEvent.Tag.ToString)
        Next
        'cameras
        For Each rowVideoSystem As DataRow In gdtVideoSystems.Rows
            '                                     NAME                        TEXT                       KEYS                                                 IMAGEINDEX                                    SELECTEDIMAGEINDEX 
            tvHideCameras.Nodes.Add(rowVideoSystem("RedBr").ToString, rowVideoSystem("Name").ToString, "VideoSystem", "VideoSystem")
            ' Cameras are grouped under their video system by matching the VideoSystem column to
            ' the system's RedBr.
            For Each rowCamera As DataRow In gdtCameras.Select("VideoSystem = " & rowVideoSystem("RedBr").ToString)
                tvHideCameras.Nodes(rowVideoSystem("RedBr").ToString).Nodes.Add(rowCamera("RedBr").ToString, rowCamera("Name").ToString, "Camera", "Camera")
                tvHideCameras.Nodes(rowVideoSystem("RedBr").ToString).Nodes(rowCamera("RedBr").ToString).Checked = listHideCameras.Contains(rowCamera("RedBr").ToString)
            Next
        Next
        'expand
        tvHideCameras.ExpandAll()

        ' From here on, checking a tree node cascades to its children.
        blnFormLoaded = True
    End Sub

    ''' <summary>
    ''' Validates the input, rejects a duplicate name, then builds a new operator row from the form
    ''' and sends it to the server.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        On Error Resume Next
        ' Checks run in order and stop at the first failure: empty name, empty password,
        ' confirmation mismatch, then password rules. The first two only move the focus; the last
        ' two also show a notification.
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
        ElseIf txtPassword.TextLength = 0 Then
            Me.ActiveControl = txtPassword
        ElseIf txtPassword.Text <> txtPasswordConfirm.Text Then
            Dim note As New frmNotification(NotificationType.error, My.Resources.poraka107, NotificationDialogType.OK, False, Nothing)
            note.Show()
            Me.ActiveControl = txtPassword
        ElseIf Not ValidatePassword(txtPassword.Text, txtName.Text, 8, 1, 1, 1, 1) Then
            Dim note As New frmNotification(NotificationType.error, My.Resources.poraka107, NotificationDialogType.OK, False, Nothing)
            note.Show()
            Me.ActiveControl = txtPassword
        Else
            ' Single quotes are doubled for the DataTable filter syntax, so a name such as a'b
            ' becomes Name = 'a''b'.
            rowOperator = gdtOperators.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").FirstOrDefault
            If IsNothing(rowOperator) Then
                '########################################### ADD toa rowOperator ######################################
                rowOperator = gdtOperators.NewRow
                rowOperator("Name") = txtName.Text
                rowOperator("Lozinka") = txtPassword.Text
                ' New rows carry RedBr 0; the real key is not chosen in this form.
                rowOperator("RedBr") = 0
                For Each chk As CheckBox In Me.gbAuthorisation.Controls.OfType(Of CheckBox)
                    arrDozvoli(chk.Tag) = chk.Checked
                Next
                For Each chk As CheckBox In Me.gbEventsWindow.Controls.OfType(Of CheckBox)
                    arrDozvoli(chk.Tag) = chk.Checked
                Next

                ' Flags are collected from both checkbox groups into the shared array, then stored
                ' as bytes.
                rowOperator("Dozvoli") = Array.ConvertAll(Of Boolean, Byte)(arrDozvoli, AddressOf ConvertBooleanToByte)


                Dim Index As Integer

                ' Each tree's Tag is converted to the group number that subGetCheckedNodes
                ' switches on: 0 refills the hide lists, 1 the no-control lists, 2 the map list.
                subGetCheckedNodes(tvHide.Nodes("Portals"), CByte(tvHide.Tag))
                subGetCheckedNodes(tvControl.Nodes("Portals"), CByte(tvControl.Tag))
                subGetCheckedNodes(tvMaps.Nodes("Maps"), CByte(tvMaps.Tag))

                'Prv za doors
                If listHideDoors.Count > 0 Then
                    ' Lists are stored as comma-joined RedBr strings, for example doors 3 and 7
                    ' become "3,7", the same format Load splits.
                    rowOperator("HideDoors") = Join(listHideDoors.ToArray, ",").ToString
                Else
                    rowOperator("HideDoors") = ""
                End If
                'Za inputs
                If listHideInputs.Count > 0 Then
                    rowOperator("HideInputs") = Join(listHideInputs.ToArray, ",").ToString
                Else
                    rowOperator("HideInputs") = ""
                End If
                'Za outputs
                If listHideOutputs.Count > 0 Then
                    rowOperator("HideOutputs") = Join(listHideOutputs.ToArray, ",").ToString
                Else
                    rowOperator("HideOutputs") = ""
                End If
                'Za NoControlDoors
                If listNoControlDoors.Count > 0 Then
                    rowOperator("NoControlDoors") = Join(listNoControlDoors.ToArray, ",").ToString
                Else
                    rowOperator("NoControlDoors") = ""
                End If
                'Za NoControlOutputs
                If listNoControlOutpus.Count > 0 Then
                    rowOperator("NoControlOutputs") = Join(listNoControlOutpus.ToArray, ",").ToString
                Else
                    rowOperator("NoControlOutputs") = ""
                End If
                'Za maps
                If listHideMaps.Count > 0 Then
                    rowOperator("HideMaps") = Join(listHideMaps.ToArray, ",").ToString
                Else
                    rowOperator("HideMaps") = ""
                End If

                'Za AccessEventsDetails
                For Each chk As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
                    If chk.Checked Then
                        listAccessEventDetails.Add(chk.Tag.ToString)
                    End If
                Next
                For Each chk As CheckBox In gbEventDetails.Controls.OfType(Of CheckBox)
                    If chk.Checked Then
                        listAccessEventDetails.Add(chk.Tag.ToString)
                    End If
                Next
                ' Tags of the checked detail boxes are joined the same way as the tree lists.
                rowOperator("AccessEventDetails") = Join(listAccessEventDetails.ToArray, ",")
                ' The chosen language's position in gstrLanguageFull is stored; a match on entry 0
                ' is stored as 1, the first entry the combo offers.
                Index = Array.IndexOf(gstrLanguageFull, comboWebLanguage.Text)
                If Index = 0 Then
                    Index = 1
                End If
                rowOperator("Shadow") = Index
                rowOperator("HideCameras") = fnGetCameras()
                'headerpraste za prakjanje
                glistMessageForServer.Clear()
                ' Message layout: a header byte, a command byte (1 for add here, 2 for change in
                ' btnChange_Click), a 16-bit payload length with the low byte first, then the
                ' compressed row.
                glistMessageForServer.Add(&H82) 'FromClientWiewOperataor
                glistMessageForServer.Add(&H1) 'ADD Operator (Data send to server like rowchanged)
                Dim bytePodatoci() As Byte = fnSerializeAndCompressDATAROW(rowOperator)
                If Not IsNothing(bytePodatoci) Then
                    ' For a 1000-byte payload this adds 232 then 3, since 3 × 256 + 232 = 1000.
                    ' Only the low 16 bits of the length are carried.
                    glistMessageForServer.Add(bytePodatoci.Count And &HFF)
                    glistMessageForServer.Add((bytePodatoci.Count >> 8) And &HFF)
                    glistMessageForServer.AddRange(bytePodatoci)
                    ' The shared glistMessageForServer buffer is what fnSendCommandToServer
                    ' transmits, so it must be fully built before this call.
                    If Not frmKomunikacija.fnSendCommandToServer Then
                        Dim note As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        note.Show()
                    End If
                End If
            Else
                Dim note As New frmNotification(NotificationType.error, My.Resources.Poraka106, NotificationDialogType.OK, False, Nothing)
                note.Show()
            End If
            ' Reached after a send attempt or a duplicate-name message; validation failures above
            ' leave the form open.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Edits the loaded operator: builds a second row from the form, compares it with the original
    ''' and sends it only when something changed.
    ''' </summary>
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        On Error Resume Next
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
        Else
            ' The operator's own RedBr is excluded, so keeping the same name is not a conflict,
            ' while taking another operator's name is.
            Dim strUslov As String = "Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowOperator("RedBr").ToString
            Dim rowNewOperator As DataRow = gdtOperators.Select(strUslov).FirstOrDefault
            If IsNothing(rowNewOperator) Then

                rowNewOperator = gdtOperators.NewRow ' kreirach nov red
                ' Copying every column first means any column this form does not edit keeps its
                ' current value in the row that is sent.
                rowNewOperator.ItemArray = rowOperator.ItemArray ' go kopiram IstiotRowOperator ako imam nesto prazno ke go zema istoto od starData
                ' The password is never edited here; the stored one is carried over explicitly.
                rowNewOperator("Lozinka") = rowOperator("Lozinka") 'go zam starata
                rowNewOperator("Name") = txtName.Text

                'dozvoli
                For Each chk As CheckBox In Me.gbAuthorisation.Controls.OfType(Of CheckBox)
                    arrDozvoli(chk.Tag) = chk.Checked
                Next
                For Each chk As CheckBox In Me.gbEventsWindow.Controls.OfType(Of CheckBox)
                    arrDozvoli(chk.Tag) = chk.Checked
                Next
                ' Same flag collection as for a new operator, now written to the copied row.
                rowNewOperator("Dozvoli") = Array.ConvertAll(Of Boolean, Byte)(arrDozvoli, AddressOf ConvertBooleanToByte)
                'HideImEnableControl purtali i maps
                subGetCheckedNodes(tvHide.Nodes("Portals"), CByte(tvHide.Tag))
                subGetCheckedNodes(tvControl.Nodes("Portals"), CByte(tvControl.Tag))
                subGetCheckedNodes(tvMaps.Nodes("Maps"), CByte(tvMaps.Tag))

                'Prv za doors
                If listHideDoors.Count > 0 Then
                    rowNewOperator("HideDoors") = Join(listHideDoors.ToArray, ",").ToString
                Else
                    rowNewOperator("HideDoors") = ""
                End If
                'Za inputs
                If listHideInputs.Count > 0 Then
                    rowNewOperator("HideInputs") = Join(listHideInputs.ToArray, ",").ToString
                Else
                    rowNewOperator("HideInputs") = ""
                End If
                'Za outputs
                If listHideOutputs.Count > 0 Then
                    rowNewOperator("HideOutputs") = Join(listHideOutputs.ToArray, ",").ToString
                Else
                    rowNewOperator("HideOutputs") = ""
                End If
                'Za NoControlDoors
                If listNoControlDoors.Count > 0 Then
                    rowNewOperator("NoControlDoors") = Join(listNoControlDoors.ToArray, ",").ToString
                Else
                    rowNewOperator("NoControlDoors") = ""
                End If
                'Za NoControlOutputs
                If listNoControlOutpus.Count > 0 Then
                    rowNewOperator("NoControlOutputs") = Join(listNoControlOutpus.ToArray, ",").ToString
                Else
                    rowNewOperator("NoControlOutputs") = ""
                End If
                'Za maps
                If listHideMaps.Count > 0 Then
                    rowNewOperator("HideMaps") = Join(listHideMaps.ToArray, ",").ToString
                Else
                    rowNewOperator("HideMaps") = ""
                End If

                'Za AccessEventsDetails
                listAccessEventDetails.Clear()
                For Each chk As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
                    If chk.Checked Then
                        listAccessEventDetails.Add(chk.Tag.ToString)
                    End If
                Next
                For Each chk As CheckBox In gbEventDetails.Controls.OfType(Of CheckBox)
                    If chk.Checked Then
                        listAccessEventDetails.Add(chk.Tag.ToString)
                    End If
                Next
                rowNewOperator("AccessEventDetails") = Join(listAccessEventDetails.ToArray, ",")

                ' Same language mapping as for a new operator: the gstrLanguageFull index is
                ' stored, with 0 stored as 1.
                Dim Index As Integer = Array.IndexOf(gstrLanguageFull, comboWebLanguage.Text)
                If Index = 0 Then
                    Index = 1
                End If
                rowNewOperator("Shadow") = Index
                rowNewOperator("HideCameras") = fnGetCameras()

                ' Sending is skipped when this comparison of the original and rebuilt rows reports
                ' no change; the user is then told nothing was changed.
                If fnHasChangesInDATAROW_PutNULLs(rowOperator, rowNewOperator) Then
                    'headerpraste za prakjanje
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(&H82) 'FromClientWiewOperataor
                    glistMessageForServer.Add(&H2) 'Changed Operator (Data Send to server like row changed)
                    Dim bytePodatoci() As Byte = fnSerializeAndCompressDATAROW(rowNewOperator)
                    If Not IsNothing(bytePodatoci) Then
                        glistMessageForServer.Add(bytePodatoci.Count And &HFF)
                        glistMessageForServer.Add((bytePodatoci.Count >> 8) And &HFF)
                        glistMessageForServer.AddRange(bytePodatoci)
                        If Not frmKomunikacija.fnSendCommandToServer Then
                            Dim note As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            note.Show()
                        End If
                    End If
                Else
                    Dim note As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    note.Show()
                End If
            End If
            ' The form closes in every branch once a name is present, including when another
            ' operator already holds the name.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The button's Tag holds 0 while the password is masked and 1 while it is shown; both password
    ''' boxes switch together.
    ''' </summary>
    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        If CInt(btnHide.Tag) = 0 Then
            btnHide.Tag = 1
            txtPassword.PasswordChar = ControlChars.NullChar
            txtPasswordConfirm.PasswordChar = ControlChars.NullChar
        Else
            btnHide.Tag = 0
            txtPassword.PasswordChar = "*"c
            txtPasswordConfirm.PasswordChar = "*"c
        End If
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Setting Handled discards the typed character whenever fnCheckNameBoxKeypress returns
        ' True.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Walks a hide, control or map tree from its root and rebuilds the matching lists from the
    ''' checked leaves. Levels are 0 root, 1 portal, 2 controller, 3 door or FI/FO group, 4 input or
    ''' output.
    ''' </summary>
    Private Sub subGetCheckedNodes(ByRef tv As TreeNode, ByRef listGroup As Byte)
        On Error Resume Next
        ' Dispatch is by depth, so the tree shapes built in Load must keep these levels for the
        ' right lists to be filled.
        Select Case tv.Level
            Case 0 'root node
                Select Case listGroup
                    ' Lists are cleared only at the root, so one call from the root rebuilds a
                    ' group from scratch.
                    Case 0 'tvHide
                        listHideDoors.Clear()
                        listHideInputs.Clear()
                        listHideOutputs.Clear()
                    Case 1 'tvControl
                        listNoControlDoors.Clear()
                        listNoControlOutpus.Clear()
                    Case 2 'tvMap
                        listHideMaps.Clear()
                        ' Maps hang directly under the root, so they are read here and the
                        ' recursion below is skipped.
                        For Each Node As TreeNode In tv.Nodes
                            If Node.Checked Then listHideMaps.Add(Node.Name)
                        Next
                        Exit Sub
                End Select
                ' After clearing, the root's children are walked with the same group number.
                For Each Node As TreeNode In tv.Nodes
                    subGetCheckedNodes(Node, listGroup)
                Next
            ' Portals and controllers only pass the walk down; their own check marks are never
            ' stored.
            Case 1, 2 'Portal Or Controller
                For Each Node As TreeNode In tv.Nodes
                    subGetCheckedNodes(Node, listGroup)
                Next
            ' At level 3, group nodes keyed "FI" or "FO" are descended into, and every other node
            ' is a door.
            Case 3 ' Door Inputs / Outputs
                Select Case tv.Name
                    Case "FI", "FO"
                        For Each Node As TreeNode In tv.Nodes
                            subGetCheckedNodes(Node, listGroup)
                        Next
                    Case Else
                        Select Case listGroup
                            Case 0
                                If tv.Checked Then listHideDoors.Add(tv.Name)
                            Case 1
                                If tv.Checked Then listNoControlDoors.Add(tv.Name)
                        End Select
                End Select
            ' Level 4 nodes are inputs or outputs; the parent's key tells which list receives
            ' them.
            Case 4 'INPUT OUTPUT

                Select Case tv.Parent.Name
                    Case "FI"
                        Select Case listGroup
                            Case 0 'Hide
                                If tv.Checked Then listHideInputs.Add(tv.Name)
                            Case 1
                                ' Inputs have no control list, and the control tree contains no FI
                                ' group anyway.
                                Exit Sub
                        End Select
                    Case "FO" 'Disable Control
                        Select Case listGroup
                            Case 0 'Hide
                                If tv.Checked Then listHideOutputs.Add(tv.Name)
                            Case 1
                                If tv.Checked Then listNoControlOutpus.Add(tv.Name)
                        End Select
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all four trees.
    ''' </summary>
    Private Sub tvHide_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tvHide.AfterCheck, tvControl.AfterCheck,
                                                                                    tvMaps.AfterCheck, tvHideCameras.AfterCheck
        ' Checking or unchecking a node pushes that state to all its descendants; parents are not
        ' updated from their children after load.
        If blnFormLoaded Then subCheckAllNodes(e.Node) 'ja check site podzbirni ako se klikne golem
    End Sub

    ''' <summary>
    ''' Recursive downward copy of the parent's check state.
    ''' </summary>
    Private Sub subCheckAllNodes(ByRef nodeParent As TreeNode)
        On Error Resume Next
        For Each nodeChild As TreeNode In nodeParent.Nodes
            ' Setting Checked raises AfterCheck again for the child, which starts its own cascade
            ' with the same value, so the end state is the same.
            nodeChild.Checked = nodeParent.Checked
            subCheckAllNodes(nodeChild)
        Next
    End Sub

    ''' <summary>
    ''' Post-order pass that makes each node with children checked only when all its children return
    ''' checked; leaves and childless nodes return their own state. A controller with doors checked
    ''' and unchecked ends unchecked, and so do its portal and the root.
    ''' </summary>
    Private Function fnCheckControllersPortals(ByRef nodeParent As TreeNode) As Boolean
        On Error Resume Next
        ' Starts True so a node whose children are all checked ends checked.
        Dim blnModifiedFather As Boolean = True
        Dim blnChild As Boolean
        Dim node As TreeNode
        If nodeParent.Nodes.Count > 0 Then
            For Each node In nodeParent.Nodes
                blnChild = fnCheckControllersPortals(node)
                ' Every child is still visited after one is found unchecked, so deeper levels are
                ' all synced.
                If Not blnChild Then blnModifiedFather = False ' ako ima eden nezacekiran ke raboti
            Next
            ' Assigned while blnFormLoaded is False during Load, so the AfterCheck handler does
            ' not cascade it back down.
            nodeParent.Checked = blnModifiedFather
        End If
        ' The parent's final state is what its own parent sees.
        Return nodeParent.Checked
    End Function

    Private Sub btnCheckAllUserDetails_Click(sender As Object, e As EventArgs) Handles btnCheckAllUserDetails.Click
        For Each chk As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
            chk.Checked = True
        Next
    End Sub
    Private Sub btnClearAllUserDetails_Click(sender As Object, e As EventArgs) Handles btnClearAllUserDetails.Click
        For Each chk As CheckBox In gbUserDetails.Controls.OfType(Of CheckBox)
            chk.Checked = False
        Next
    End Sub
    Private Sub btnCheckAllEventDetails_Click(sender As Object, e As EventArgs) Handles btnCheckAllEventDetails.Click
        For Each chk As CheckBox In gbEventDetails.Controls.OfType(Of CheckBox)
            chk.Checked = True
        Next
    End Sub
    Private Sub btnClearAllEventDetails_Click(sender As Object, e As EventArgs) Handles btnClearAllEventDetails.Click
        For Each chk As CheckBox In gbEventDetails.Controls.OfType(Of CheckBox)
            chk.Checked = False
        Next
    End Sub


    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "addanoperator.html")
        Catch ex As Exception
            Dim note As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            note.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Collects the RedBr of each checked camera under every video system into a comma-joined
    ''' string for the HideCameras column.
    ''' </summary>
    Private Function fnGetCameras() As String
        Dim listCameras As List(Of String)
        Try
            listCameras = New List(Of String)
            For Each node As TreeNode In tvHideCameras.Nodes
                For Each node1 As TreeNode In node.Nodes
                    If node1.Checked Then listCameras.Add(node1.Name)
                Next
            Next
            ' No checked cameras gives an empty string, the same value Load treats as "hide
            ' nothing".
            Return Join(listCameras.ToArray, ",")
        Catch
            ' Any failure while walking the tree stores no hidden cameras.
            Return ""
        End Try
    End Function
End Class
