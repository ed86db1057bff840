' Builds the users form for one of three user group types and fills it from the application's
' global tables. The constructor localizes captions, loads the ID-type icons, removes or hides
' tabs and fields according to the group type, and prepares fingerprint buffers and the photo
' folder. It also stores the group type and the two search arguments. The Load handler then reads
' those stored values. It starts the desktop USB reader, the device arrival and removal watchers
' and the fingerprint scanner, and builds the enrollment and output trees from the portal,
' controller, door and reader tables. Finally it loads the user grid and either selects the
' searched user or opens a new one prefilled with the searched card.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports System.Net.Security
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Suprema
Partial Public Class frmUsers
    Inherits Form

    ''' <summary>
    ''' The group type picks which tabs and fields survive below. The search arguments are only
    ''' stored here; frmUsers_Load reads them after the controls exist, so setting them later than
    ''' this constructor would have no effect on the initial selection.
    ''' </summary>
    Public Sub New(ByVal _UserGroupType As Integer, ByVal _SearchUserRedBr As String, ByVal _SearchCardID As String)
        InitializeComponent()

#Region "Localization"
        Label6.Text = My.Resources.frmUsers_Label6_Text
        lblFindByName.Text = My.Resources.frmUsers_lblFindByName_Text
        lblFindByID.Text = My.Resources.frmUsers_lblFindByID_Text
        lblDesktopCardType.Text = My.Resources.frmCardDetailsUSB_lblCardType_Text

        btnFirmwareUpdate.Text = My.Resources.UpdateFirmware
        ' Rows.Find looks up the PROX_USB_XS row by primary key. If that row is absent, indexing
        ' the Nothing result throws, and the constructor has no handler around it.
        btnConfigXSReader.Text = String.Format("{0} {1}", My.Resources.frmSearchPortals_SetupPortal_HeaderText, gdtDesktopRType.Rows.Find(stDesktopReaderTypes.PROX_USB_XS)("Name"))
        btnReadCardDetails.Text = My.Resources.frmUsers_btnReadCardDetails_Text

        tabUsers.ImageList = ilIkoni
        Ime.HeaderText = My.Resources.frmUsers_Ime_HeaderText


        tabBasic.ImageKey = "Users"
        tabBasic.Text = My.Resources.frmUsers_tabBasic_Text
        lblUserName.Text = My.Resources.frmUsers_lblUserName_Text
        lblAL.Text = My.Resources.AccessLevel
        lblDepartment.Text = My.Resources.repDepartment
        lblWorkgroup.Text = My.Resources.frmLeaves_Workgroup_HeaderText
        lblValFrom.Text = My.Resources.frmImport_lblValidFrom_Text
        lblValTo.Text = My.Resources.frmImport_lblValidTo_Text
        cbAPB.Text = My.Resources.frmUsers_cbAPB_Text

        cboxSingleEntry.Text = My.Resources.frmUsers_cboxSingleEntry_Text

        btnRenewAccess.Text = My.Resources.frmUsers_btnRenewAccess_Text

        tabID.ImageKey = "IDCard"
        tabID.Text = My.Resources.frmUsers_lblID_Text
        lblID.Text = tabID.Text
        lblSiteCode.Text = My.Resources.frmUsers_lblSiteCode_Text
        lblUserCode.Text = My.Resources.frmUsers_lblUserCode_Text
        lblType.Text = My.Resources.frmUsers_lblType_Text
        lblKeycode.Text = My.Resources.frmUsers_lblKeycode_Text

        tabDetails1.Text = My.Resources.frmUsers_tabDetails1_Text
        lblEmployeeID.Text = My.Resources.frmUsers_lblEmployeeID_Text
        lblJobTitle.Text = My.Resources.frmUsers_lblJobTitle_Text
        lblWorkemail.Text = My.Resources.frmUsers_lblWorkemail_Text
        lblWorkPhone.Text = My.Resources.frmUsers_lblWorkPhone_Text
        lblWorkFax.Text = My.Resources.frmUsers_lblWorkFax_Text
        lblWorkAddress.Text = My.Resources.frmUsers_lblWorkAddress_Text
        lblBlood.Text = My.Resources.frmUsers_lblBlood_Text
        lblWebPassword.Text = My.Resources.frmUsers_lblWebPassword_Text

        tabDetails2.Text = My.Resources.frmUsers_tabDetails2_Text
        lblPersonalEmail.Text = My.Resources.frmUsers_lblPersonalEmail_Text
        lblHomePhone.Text = My.Resources.frmUsers_lblHomePhone_Text
        lblPrivateMobile.Text = My.Resources.frmUsers_lblPrivateMobile_Text
        lblHomeAddress.Text = My.Resources.frmUsers_lblHomeAddress_Text
        ' Labels lblDetail1 to lblDetail5 in tlpDetails2 take entries 0 to 4 of
        ' garrUserDetailDescription, so that array needs at least five entries.
        For i As Integer = 1 To 5
            tlpDetails2.Controls("lblDetail" & i.ToString).Text = garrUserDetailDescription(i - 1)
        Next i

        btnEditDetailsDescription.Text = My.Resources.frmUsers_btnEditDetailsDescription_Text
        tvFO.ImageList = ilIkoni
        tabFO.ImageKey = "Output2"
        tabFO.Text = My.Resources.frmUsers_tabFO_Text
        tvEnroll.ImageList = ilIkoni
        tabEnroll.ImageKey = "BioI_ON"
        tabEnroll.Text = My.Resources.frmUsers_tabEnroll_Text
        Label12.Text = My.Resources.frmUsers_Label12_Text

        tabTextLog.ImageKey = "Reports"
        tabTextLog.Text = My.Resources.frmUsers_tabTextLog_Text
        btnLoadTextLog.Text = My.Resources.frmUsers_btnLoadTextLog_Text
        lblLogID.Text = My.Resources.frmUsers_lblLogID_Text
        btnAddToTextLog.Text = My.Resources.frmUsers_btnAddToTextLog_Text

        btnFilter.Text = My.Resources.frmUsers_btnFilter_Text
        btnClearFilters.Text = My.Resources.frmUsers_btnClearFilters_Text
        btnResetRollingCode.Text = My.Resources.ResetRollinCode

        btnNew.Text = My.Resources.frmUsers_btnNew_Text
        btnCancel.Text = My.Resources.frmUsers_btnCancel_Text
        btnChange.Text = My.Resources.frmUsers_btnChange_Text
        btnDelete.Text = My.Resources.frmUsers_btnDelete_Text


        flpDesktopReader.Text = My.Resources.frmCardDetailsUSB_lblCardType_Text



#End Region
        lblTime.Image = ilIkoni.Images("WaitTime")
        ' Double buffering the users grid reduces flicker while it is filled and scrolled.
        modControls.DoubleBuffered(dgvUsers, True)
        UserGroupType = _UserGroupType
        SearchUserRedBr = _SearchUserRedBr
        SearchCardID = _SearchCardID
        blnFormLoaded = False

        ' The Ikoni folder beside the executable must exist, because GetFiles throws on a missing
        ' directory. Each idtype*.png is stored under its file name without extension, for example
        ' "idtype3" for idtype3.png, scaled to 100 by 40.
        Dim strFilesDirectory As String = My.Application.Info.DirectoryPath & "\Ikoni"
        ilIDTypes.ImageSize = New Drawing.Size(100, 40)
        Dim afiles As ReadOnlyCollection(Of String)
        afiles = My.Computer.FileSystem.GetFiles(strFilesDirectory, FileIO.SearchOption.SearchTopLevelOnly, "idtype*.png")
        For Each file As String In afiles
            ' Bitmap.FromFile keeps each file open for as long as the image lives, so a copy is added.
            Using imgLoaded As Image = Bitmap.FromFile(file)
                ilIDTypes.Images.Add(System.IO.Path.GetFileNameWithoutExtension(file), New Bitmap(imgLoaded))
            End Using
        Next

        ' Group type 0 keeps every tab. Type 1 drops the detail and output tabs and hides the
        ' access, validity and photo fields. Type 2 drops only the detail tabs, hides personal
        ' fields and renames the radio buttons. Any other value leaves the designer layout
        ' unchanged.
        Select Case UserGroupType
            Case 0
                tabUsers.TabPages("tabDetails1").ImageKey = "Reports"
                tabUsers.TabPages("tabDetails2").ImageKey = "Reports"
                flpTA.Visible = False
                flpFunction.Visible = False

            Case 1
                tabUsers.TabPages.Remove(tabDetails1)
                tabUsers.TabPages.Remove(tabDetails2)
                tabUsers.TabPages.Remove(tabFO)

                flpFunction.Visible = False
                cbWorkgroup.Visible = False
                lblWorkgroup.Visible = False
                cbAPB.Visible = False
                picFoto.Visible = False
                btnSetFoto.Visible = False
                btnUnsetFoto.Visible = False
                lblAL.Visible = False
                cbAL.Visible = False
                lblDepartment.Visible = False
                cbDepartment.Visible = False
                lblValFrom.Visible = False
                lblValTo.Visible = False
                dtpStart.Visible = False
                dtpEnd.Visible = False
                cboxSingleEntry.Visible = False
                btnRenewAccess.Visible = False
                HideAdditionalIDs()
                btnWebcam.Visible = False
                btnFilter.Visible = False
                cboxValidFromHour.Visible = False
                cboxValidFromMinute.Visible = False
                cboxValidToHour.Visible = False
                cboxValidToMinute.Visible = False
                lblSeconds1.Visible = False
                lblSeconds2.Visible = False
                lblHourSeparator1.Visible = False
                lblHourSeparator2.Visible = False

            Case 2
                tabUsers.TabPages.Remove(tabDetails1)
                tabUsers.TabPages.Remove(tabDetails2)

                flpTA.Visible = False
                cbWorkgroup.Visible = False
                lblWorkgroup.Visible = False
                cbAPB.Visible = False
                picFoto.Visible = False
                btnSetFoto.Visible = False
                btnUnsetFoto.Visible = False
                lblDepartment.Visible = False
                cbDepartment.Visible = False
                cboxSingleEntry.Visible = False
                btnRenewAccess.Visible = False
                lblValFrom.Visible = False
                lblValTo.Visible = False
                dtpStart.Visible = False
                dtpEnd.Visible = False
                ' The validity label and picker pairs are moved up into the rows of the department
                ' and workgroup fields hidden just above.
                lblValFrom.Top = lblDepartment.Top
                dtpStart.Top = cbDepartment.Top
                lblValTo.Top = lblWorkgroup.Top
                dtpEnd.Top = cbWorkgroup.Top
                HideAdditionalIDs()
                btnWebcam.Visible = False
                btnFilter.Visible = False
                cboxValidFromHour.Visible = False
                cboxValidFromMinute.Visible = False
                cboxValidToHour.Visible = False
                cboxValidToMinute.Visible = False
                lblSeconds1.Visible = False
                lblSeconds2.Visible = False
                lblHourSeparator1.Visible = False
                lblHourSeparator2.Visible = False
                rb234.Text = My.Resources.frmUsers_rb234_Text
                rb173.Text = My.Resources.frmUsers_rb173_Text
                rb240.Text = My.Resources.frmUsers_rb240_Text
                rb202.Text = My.Resources.frmUsers_rb202_Text
                rb96.Text = My.Resources.SetCounterCard

        End Select

        ' The hour and minute pickers start at midnight for both the valid-from and valid-to
        ' times.
        cboxValidFromHour.Text = "00"
        cboxValidFromMinute.Text = "00"
        cboxValidToHour.Text = "00"
        cboxValidToMinute.Text = "00"

        tooltipX.SetToolTip(btnEncode, My.Resources.EncryptCard)
        tooltipX.SetToolTip(btnEncode1, My.Resources.EncryptCard)
        tooltipX.SetToolTip(btnEncode2, My.Resources.EncryptCard)
        tooltipX.SetToolTip(btnEncode3, My.Resources.EncryptCard)
        tooltipX.SetToolTip(btnReadCardID, My.Resources.frmUsers_tooltip_GetCardID)
        tooltipX.SetToolTip(btnReadCardID_1, My.Resources.frmUsers_tooltip_GetCardID)
        tooltipX.SetToolTip(btnReadCardID_2, My.Resources.frmUsers_tooltip_GetCardID)
        tooltipX.SetToolTip(btnReadCardID_3, My.Resources.frmUsers_tooltip_GetCardID)

        tooltipX.SetToolTip(btnSetFoto, My.Resources.frmUsers_tooltip_SetFoto)
        tooltipX.SetToolTip(btnUnsetFoto, My.Resources.frmUsers_tooltip_UnsetFoto)


        btnSetFoto.Image = ilIkoni.Images("setfoto")
        btnUnsetFoto.Image = ilIkoni.Images("Delete")
        btnWebcam.Image = ilIkoni.Images("Webcam")


        ' Each of the ten finger slots, 0 to 9, is given the same array of MAX_TEMPLATE_SIZE zero
        ' bytes. The matching lblF0 to lblF9 labels on the enrollment tab get the shared icon list
        ' so their state images can be shown.
        Dim baBuffer(MAX_TEMPLATE_SIZE - 1) As Byte
        For iCount As Integer = 0 To 9
            arrFingers(iCount) = baBuffer
            DirectCast(Me.tabEnroll.Controls.Find("lblF" & iCount.ToString, True).OfType(Of Label).First(), Label).ImageList = ilIkoni
        Next

        'Lokacione folderi za spremanje slika
        Dim strUserPhotosDirectory As String = My.Application.Info.DirectoryPath & "\UserPhotos\" & frmMain.tsmiServerName.Text
        ' Photos are kept per server in UserPhotos\<server name>. CreateDirectory also builds
        ' UserPhotos itself on first use, and the save dialog opens there.
        If Not System.IO.Directory.Exists(strUserPhotosDirectory) Then
            System.IO.Directory.CreateDirectory(strUserPhotosDirectory)
        End If
        sfdSaveImage.InitialDirectory = strUserPhotosDirectory

        ' With no MELNEZO license (value 0), workgroups and the TA panel stay disabled.
        cbWorkgroup.Enabled = MELNEZOLicense <> 0
        flpTA.Enabled = MELNEZOLicense <> 0

    End Sub

    ''' <summary>
    ''' Any exception in the steps below skips the rest of the load and is reported in a
    ''' notification showing this method's name and the exception message, leaving the form partly
    ''' filled.
    ''' </summary>
    Private Sub frmUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            USBReader = New DesktopReader.Reader
            ' The USB reader raises USBEvent into USBEventHandler, which is wired before the
            ' watchers start.
            AddHandler USBReader.USBEvent, AddressOf USBEventHandler

            ' In Win32_DeviceChangeEvent, EventType 2 is a device arrival and 3 is a device
            ' removal. Both watchers run for as long as they are not stopped.
            ArrivalQuery = New System.Management.WqlEventQuery("Select * from Win32_DeviceChangeEvent WHERE EventType = 2")
            ArrivalWatcher = New System.Management.ManagementEventWatcher(ArrivalQuery)
            ArrivalWatcher.Start()
            RemovalQuery = New System.Management.WqlEventQuery("Select * from Win32_DeviceChangeEvent WHERE EventType = 3")
            RemovalWatcher = New System.Management.ManagementEventWatcher(RemovalQuery)
            RemovalWatcher.Start()

            ' The port list and desktop reader state are set up after the watchers are running.
            displayports()
            DesktopReaderIN_OUT()


            ' Each ID type combo gets its own BindingSource over TokenTypes. Because the four
            ' combos do not share a currency position, choosing a type in one does not move the
            ' others.
            cbIDType.DataSource = New BindingSource(TokenTypes, Nothing)
            cbIDType1.DataSource = New BindingSource(TokenTypes, Nothing)
            cbIDType2.DataSource = New BindingSource(TokenTypes, Nothing)
            cbIDType3.DataSource = New BindingSource(TokenTypes, Nothing)

            ' The wait indicator is placed at a fixed position on the form.
            lblTime.Left = 480
            lblTime.Top = 300

            subClearFingerprints()
            ' The main window's users tree stays disabled while this form is open.
            frmMain.tvUsers.Enabled = False
            btnNew.Text = My.Resources.NewUser
            ' The KeyLenght row of the system parameters sets the keycode length. First throws if
            ' the row is missing, which ends the load through the handler below.
            txtKeycode.MaxLength = CInt(gdtSistem.Select("Parameter = 'KeyLenght'").First()("Value1"))

            ' Only the first detected scanner is used, and only when initialisation returns UFS_OK
            ' and at least one scanner is present. With 5000 ms as the timeout, a capture waits at
            ' most five seconds.
            ScannerManager = New UFScannerManager(Me)
            ufs_res = ScannerManager.Init()
            If (ufs_res = UFS_STATUS.UFS_OK) Then
                nScannerNumber = ScannerManager.Scanners.Count

                If (nScannerNumber > 0) Then
                    Scanner = ScannerManager.Scanners(0)
                    Scanner.Timeout = 5000
                    Scanner.TemplateSize = MAX_TEMPLATE_SIZE
                    Scanner.nTemplateType = 2001
                    Scanner.DetectCore = False
                    Scanner.Sensitivity = 7

                    'napuni stablo enrolmenta
                    tvEnroll.Nodes.Add("My_PC", My.Resources.My_PC, "My_PC", "My_PC")
                    Dim drDeskentRType As DataRow = gdtDesktopRType.Rows.Find(stDesktopReaderTypes.BioE)
                    If Not IsNothing(drDeskentRType) Then
                        tvEnroll.Nodes("My_PC").Nodes.Add("BioDesk", drDeskentRType("Name").ToString, "Enroll", "EnrollON")
                        tvEnroll.SelectedNode = tvEnroll.Nodes("My_PC").Nodes("BioDesk")
                    Else
                        ' Without a BioE row in the desktop reader types, the plain text BioDesk
                        ' is used as the node caption.
                        tvEnroll.Nodes("My_PC").Nodes.Add("BioDesk", "BioDesk", "Enroll", "EnrollON")
                        tvEnroll.SelectedNode = tvEnroll.Nodes("My_PC").Nodes("BioDesk")
                    End If

                End If
            End If


            'napuni stablo enrolmenta
            Dim strIDs As String = ""
            ' The RedBr of every reader type that fnIsBiometry accepts is collected into a list
            ' for a DataTable IN filter. For example, types 5 and 7 give "5, 7, ", and the
            ' trailing ", " is then removed.
            For Each dr As DataRow In gdtRType.Rows
                If fnIsBiometry(CInt(dr("RedBr"))) Then
                    strIDs &= dr("RedBr").ToString & ", "
                End If
            Next
            If strIDs <> "" Then
                strIDs = strIDs.Remove(strIDs.Length - 2, 2)
            Else
                ' With no biometric types, "0" keeps the IN clause valid, so the filters below
                ' simply match no readers.
                strIDs = "0"
            End If


            ' A portal appears in the enrollment tree only if at least one of its controllers has
            ' a biometric reader. The same filter is repeated at the controller and door levels,
            ' so every branch ends in a biometric reader. Node keys are the RedBr values as
            ' strings, so lookups by key depend on those values being unique among siblings.
            For Each port As stPortal In glistPortals
                Dim blnEynable As Boolean = False
                For Each drC As DataRow In gdtControlers.Select("Portal = " & port.RedBr.ToString)
                    If gdtReaders.Select("Controller = " & drC("RedBr").ToString & " AND Type IN (" & strIDs & ")").Count > 0 Then
                        blnEynable = True
                    End If
                Next
                If blnEynable Then
                    tvEnroll.Nodes.Add(port.RedBr.ToString, port.Name, "Network", "Network")
                    ' Portal, controller and door nodes are tagged False.
                    tvEnroll.Nodes(port.RedBr.ToString).Tag = False
                    With tvEnroll.Nodes(port.RedBr.ToString)
                        For Each drC As DataRow In gdtControlers.Select("Portal = " & port.RedBr.ToString)
                            If gdtReaders.Select("Controller = " & drC("RedBr").ToString & " AND Type IN (" & strIDs & ")").Count > 0 Then
                                .Nodes.Add(drC("RedBr").ToString, drC("Name").ToString, "Controler" & drC("Type").ToString, "Controler" & drC("Type").ToString)
                                .Nodes(drC("RedBr").ToString).Tag = False
                                With .Nodes(drC("RedBr").ToString)
                                    For Each drDoor As DataRow In gdtDoors.Select("Controller = " & drC("RedBr").ToString)
                                        If gdtReaders.Select("Controller = " & drC("RedBr").ToString & " AND Door = " & drDoor("Door").ToString & " AND Type IN (" & strIDs & ")").Count > 0 Then
                                            .Nodes.Add(drDoor("RedBr").ToString, drDoor("Name").ToString, "Door0", "Door0")
                                            .Nodes(drDoor("RedBr").ToString).Tag = False
                                            With .Nodes(drDoor("RedBr").ToString)
                                                For Each drR As DataRow In gdtReaders.Select("Controller = " & drC("RedBr").ToString & " AND Door = " & drDoor("Door").ToString & " AND Type IN (" & strIDs & ")")
                                                    .Nodes.Add(drR("RedBr").ToString, drR("Name").ToString, "Reader" & drR("Type").ToString, "Reader" & drR("Type").ToString)
                                                    'Posebno hendlanje za Contact reader
                                                    Select Case CType(drR("Type"), stReaderTypes)
                                                        Case stReaderTypes.BioEntry, stReaderTypes.StProx_Usb
                                                            .Nodes(drR("RedBr").ToString).Tag = False
                                                        Case Else
                                                            .Nodes(drR("RedBr").ToString).Tag = True
                                                    End Select
                                                Next
                                            End With
                                        End If
                                    Next
                                End With
                            End If
                        Next
                    End With
                End If
            Next
            tvEnroll.ExpandAll()

            'Sinhrone komande
            Select Case UserGroupType
                ' For group types 0 and 2 the output tree lists portal, controller and reader.
                ' Under each reader it adds every output row of that reader's controller, so a
                ' controller with two readers shows its outputs twice. StateImageIndex 0 gives
                ' each output its initial state image.
                Case 0, 2
                    If glistPortals.Count > 0 Then
                        For iCount As Integer = 0 To glistPortals.Count - 1
                            tvFO.Nodes.Add(glistPortals(iCount).strRedBr, glistPortals(iCount).Name, "Network", "Network")
                            For Each drC As DataRow In gdtControlers.Select("Portal = " & glistPortals(iCount).RedBr.ToString)
                                tvFO.Nodes(glistPortals(iCount).strRedBr).Nodes.Add(drC("RedBr").ToString, drC("Name").ToString, "Controler" & drC("Type").ToString, "Controler" & drC("Type").ToString)
                                With tvFO.Nodes(glistPortals(iCount).strRedBr).Nodes(drC("RedBr").ToString)
                                    For Each drR As DataRow In gdtReaders.Select("Controller = " & drC("RedBr").ToString)
                                        .Nodes.Add(drR("RedBr").ToString, drR("Name").ToString, "Reader" & drR("Type").ToString, "Reader" & drR("Type").ToString)
                                        For Each drFO As DataRow In gdtFO.Select("Controller = " & drC("RedBr").ToString)
                                            .Nodes(drR("RedBr").ToString).Nodes.Add(drFO("FO").ToString, drFO("Name").ToString, "Output2", "Output2")
                                            .Nodes(drR("RedBr").ToString).Nodes(drFO("FO").ToString).StateImageIndex = 0
                                        Next
                                    Next
                                End With
                            Next
                        Next
                        tvFO.ExpandAll()
                    End If

                    'Popunjavanje Access Levela (Security Levela)
                    cbAL.Items.Clear()
                    ' Access levels are added in the row order of gdtAL. The Unlimited and
                    ' NoAccess levels show localized captions instead of their stored names.
                    For Each dr As DataRow In gdtAL.Rows
                        Select Case CType(dr("RedBr"), stAccessLevel)
                            Case stAccessLevel.Unlimited
                                cbAL.Items.Add(My.Resources.ALUnlimited)
                            Case stAccessLevel.NoAccess
                                cbAL.Items.Add(My.Resources.ALNoAccess)
                            Case Else
                                cbAL.Items.Add(dr("Name").ToString)
                        End Select
                    Next

                    'Popuniti Department
                    cbDepartment.Items.Clear()
                    ' The empty first entry lets a user have no department.
                    cbDepartment.Items.Add("")
                    For Each dr As DataRow In gdtDepartments.Rows
                        cbDepartment.Items.Add(dr("Name").ToString)
                    Next
            End Select

            ''popuniti workgroupe
            If UserGroupType = 0 Then
                cbWorkgroup.Items.Clear()
                ' The first workgroup entry, None, stands for no workgroup. Workgroups are filled
                ' only for group type 0, the only type that keeps that field visible.
                cbWorkgroup.Items.Add(My.Resources.None)
                For Each dr As DataRow In gdtWorkgroups.Rows
                    cbWorkgroup.Items.Add(dr("Name"))
                Next
            End If

            ComboCardType.DataSource = New BindingSource(CardTypesKV, Nothing)

            ' The stored CardType system parameter preselects the card type. Without that row the
            ' first entry of CardTypesKV is used.
            Dim drFiltered As DataRow = gdtSistem.Select("Parameter = 'CardType'").FirstOrDefault
            If drFiltered Is Nothing Then
                ComboCardType.SelectedIndex = 0
            Else
                ComboCardType.SelectedValue = CType(drFiltered("Value1"), Byte)
            End If

            tabUsers.SelectedIndex = 0

            Me.Cursor = Cursors.Default

            ' The filter is reset before the grid is loaded, and button state 0 is applied last.
            subResetUsersFilter()
            subLoadUsers()
            subButtonsVisibility(0)

            ' The title shows shown rows over all users, for example "… 12 / 40" when a filter
            ' leaves 12 of 40 users in the grid.
            Me.Text = My.Resources.UsersTitle & dgvUsers.Rows.Count.ToString & " / " & gdtUsers.Rows.Count.ToString


            'Update text info if user was selected
            If SearchUserRedBr IsNot Nothing Then
                If CInt(SearchUserRedBr) = 0 Then
                    btnNew_Click(Nothing, Nothing)
                    'Ako je pretrazivano po CardID
                    If SearchCardID.Contains(" ") Then
                        Dim arr = SearchCardID.Split(" ")
                        If arr.Count = 2 Then
                            txtSiteCode.Text = arr(0)
                            txtUserCode.Text = arr(1)
                            ' The leave handlers are called directly so that the code typed in is
                            ' processed as if the user had left the field.
                            Call txtUserCode_Leave(txtUserCode, Nothing)
                        End If
                    Else
                        txtID.Text = SearchCardID
                        Call txtId_Leave(txtID, Nothing)
                    End If
                Else
                    ' A user number missing from gdtUsers is treated like an unknown user and
                    ' opens a new user with the card filled in.
                    Dim dr As DataRow = gdtUsers.Rows.Find(CInt(SearchUserRedBr))
                    If IsNothing(dr) Then
                        btnNew_Click(Nothing, Nothing)
                        'Ako je pretrazivano po CardID
                        If SearchCardID.Contains(" ") Then
                            Dim arr = SearchCardID.Split(" ")
                            If arr.Count = 2 Then
                                txtSiteCode.Text = arr(0)
                                txtUserCode.Text = arr(1)
                                Call txtUserCode_Leave(txtUserCode, Nothing)
                            End If
                        Else
                            txtID.Text = SearchCardID
                            Call txtId_Leave(txtID, Nothing)
                        End If

                    Else
                        ' The grid row is matched by the name in column 0, not by number, so the
                        ' first row with an equal name is selected. A user hidden by the current
                        ' filter is not selected at all.
                        For iCount As Integer = 0 To dgvUsers.Rows.Count - 1
                            If dgvUsers(0, iCount).Value.ToString = dr("Name").ToString Then
                                dgvUsers.CurrentCell = dgvUsers(0, iCount)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If



        Catch ex As Exception
            Dim frmN As New frmNotification(NotificationType.information, System.Reflection.MethodInfo.GetCurrentMethod.Name & vbNewLine &
                                            "Exception: " & ex.Message, NotificationDialogType.OK, False, Nothing)
            frmN.Show()
        End Try
    End Sub


#Region "Variable Declarations..."

    Dim num_scanners As Integer
    ''' <summary>
    ''' This flag starts False.
    ''' </summary>
    Friend blnAddingUser As Boolean = False

    ''' <summary>
    ''' The row is created from gdtUsers' schema when the field is initialised, which happens before
    ''' the constructor body runs. It is detached, so it is not part of the table's rows.
    ''' </summary>
    Private rowShadow As DataRow = gdtUsers.NewRow

#End Region

#Region "Fingerprint"
    ''' <summary>
    ''' Ten jagged template buffers, one per finger from 0 to 9, are filled in the constructor.
    ''' </summary>
    Friend arrFingers(9)() As Byte
    ''' <summary>
    ''' One quality byte per finger, using the same 0 to 9 indexing as arrFingers.
    ''' </summary>
    Friend arrFingersQuality(9) As Byte
    Private res As UFS_STATUS
#End Region

    ''' <summary>
    ''' ID type images from the Ikoni folder, keyed by file name without extension and sized 100 by
    ''' 40 in the constructor.
    ''' </summary>
    Dim ilIDTypes As New ImageList  'idtype*.png


End Class
