' Sets up the main window once the client is loaded. subDisplayClient reads settings from
' gdtSistem and sets the window title. It then builds the Users and System trees (with fewer
' branches under a Demo licence), loads portals, controllers, sites and maps, reopens saved map
' windows, enables the tool strips and sends the first commands to the server. subEnableMenu reads
' the numbered permission flags in gblnLoginDozvoli and shows, hides, enables or disables menu
' items to match, with the Demo-licence limits applied last. subIscrtajMapi runs after subReadMaps
' and only opens maps that gdtMaps.Rows.Find returns, at the size, position or screen saved per
' server in Maps.txt.
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Camera_NET
Imports DirectShowLib
Imports MaterialSkin
Imports Newtonsoft.Json
Imports Syncfusion.Data
Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Enums

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Everything runs inside one Try, so the first exception is logged with this method's name and
    ''' every later step is skipped. In that case the trees, tool strips and event timer stay
    ''' disabled.
    ''' </summary>
    Friend Sub subDisplayClient()
        Try
            ' License check
            DefineLicense()

            'Change System Name
            gdtSistem.TableName = "Sistem"
            ' First() throws when no DBType row exists, which ends setup through the outer Catch.
            ' The FOC_MODE and MifareConversion lookups below use FirstOrDefault, so a missing row
            ' just leaves those globals as they were.
            gstrDBType = gdtSistem.Select("Parameter = 'DBType'").First().Item("Value1").ToString()

            Text = gstrSoftwareTitle & " - " & gstrDBType & " Database version " & gdtSistem.Select("Parameter = 'Version'").First().Item("Value1").ToString() & " - Client version " & My.Application.Info.Version.ToString

            'Check for FOC mode
            Dim strFOCMode As DataRow = gdtSistem.Select("Parameter = 'FOC_MODE'").FirstOrDefault()
            ' The flag changes only when the row exists; Value1 is converted on assignment, so a
            ' value that cannot be converted throws to the outer Catch.
            If IsNothing(strFOCMode) = False Then gblnFOC_Mode = strFOCMode.Item("Value1")

            'Check for Mifare conversion mode
            Dim strMifareConversion As DataRow = gdtSistem.Select("Parameter = 'MifareConversion'").FirstOrDefault()
            If IsNothing(strMifareConversion) = False Then gblnConvertMifare7Bytes = strMifareConversion.Item("Value1")

            'Check for UserDetailDescriptions
            Try
                ' The key combines the language number with the prefix, e.g. language "2" looks up
                ' "UserDetDesc 2". Value1 is then split on "|" into separate descriptions, and the
                ' inner Try keeps a bad row from stopping the load.
                Dim drParameter = modDatabase.gdtSistem.Select("Parameter = 'UserDetDesc " & gstrLanguageNumber & "'").FirstOrDefault()
                If drParameter IsNot Nothing Then garrUserDetailDescription = Split(drParameter("Value1").ToString(), "|")
            Catch : End Try

            'Users
            tvUsers.Nodes.Add("AccessLevel", My.Resources.AccessLevels, "Access_Level", "Access_Level") : tvUsers.Nodes("AccessLevel").ContextMenuStrip = cmsAccessLevels
            tvUsers.Nodes.Add("Departments", My.Resources.Departments, "Departments", "Departments") : tvUsers.Nodes("Departments").ContextMenuStrip = cmsDepartments

            tvUsers.Nodes.Add("Reports", My.Resources.Reports, "Reports", "Reports")
            tvUsers.Nodes("Reports").Nodes.Add("ReportID", My.Resources.repID, "IDCard", "IDCard")
            tvUsers.Nodes("Reports").Nodes.Add("AccessReport", My.Resources.Access, "Access", "Access")
            tvUsers.Nodes("Reports").Nodes.Add("IOReports", My.Resources.IOReports, "Output2", "Output2")
            tvUsers.Nodes("Reports").Nodes.Add("HardwareReports", My.Resources.HardwareReport, "Controler1", "Controler1")
            tvUsers.Nodes("Reports").Nodes.Add("EvacuationReport", My.Resources.EvacuationReport, "Fire", "Fire")
            tvUsers.Nodes("Reports").Nodes.Add("SystemReport", My.Resources.SystemReport, "Sistem", "Sistem")

            tvUsers.Nodes.Add("Operators", My.Resources.Operators, "Operators", "Operators") : tvUsers.Nodes("Operators").ContextMenuStrip = cmsOperators

            tvUsers.Nodes.Add("FCards", My.Resources.FunctionCards, "FCard", "FCard")

            ' The time-and-attendance branch and its holiday children are built only when the
            ' licence is not Demo.
            If MELNEZOLicense <> LicenseTypes.Demo Then
                tvUsers.Nodes.Add("T_A", My.Resources.TA, "TA", "TA")
                tvUsers.Nodes("T_A").Nodes.Add("WorkGroups", My.Resources.repWorkgroup, "Workgroups", "Workgroups") : tvUsers.Nodes("T_A").Nodes("WorkGroups").ContextMenuStrip = cmsWorkGroups
                tvUsers.Nodes("T_A").Nodes.Add("HolidaysTA", My.Resources.Holidays, "Holiday", "Holiday") : tvUsers.Nodes("T_A").Nodes("HolidaysTA").ContextMenuStrip = cmsTAHolidays
                tvUsers.Nodes("T_A").Nodes.Add("Leaves", My.Resources.Leaves, "Leaves", "Leaves")
                tvUsers.Nodes("T_A").Nodes.Add("ManualPunch", My.Resources.ManualPunch, "ManualPunch", "ManualPunch")
                tvUsers.Nodes("T_A").Nodes.Add("TACards", My.Resources.FunctionCards, "FCard", "FCard")
                tvUsers.Nodes("T_A").Nodes.Add("TAReports", My.Resources.Reports, "TAReports", "TAReports")
                tvUsers.Nodes("T_A").Nodes.Add("TACalculation", My.Resources.Calculate, "TACalculation", "TACalculation")

                ' Workgroups and shifts are read only after the T_A node and its children exist.
                subReadWorkgroupsAndShifts()
                For Each dr As DataRow In gdtHolidaysTA.Rows
                    ' Each holiday node is keyed by its RedBr value, so the next line can find it
                    ' again to attach the item menu. With duplicate RedBr values, lookup by key
                    ' returns the first match, so only that node gets the menu.
                    tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes.Add(dr("RedBr").ToString, dr("Name").ToString, "Holiday", "Holiday")
                    tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(dr("RedBr").ToString).ContextMenuStrip = cmsTAHolidaysItem
                Next
            End If

            'System
            tvSystem.Nodes.Add(New TreeNodeHardware("Portals", enumTreeViewHardwareImages.Portal, 0, 0, My.Resources.Portals))
            tvSystem.Nodes.Add(New TreeNodeHardware("Sites", enumTreeViewHardwareImages.AreasIcon, 0, 0, My.Resources.Sites))

            ' The GAPB root and subReadGAPB share this licence check, so under Demo neither the
            ' node nor its contents appear.
            If MELNEZOLicense <> LicenseTypes.Demo Then
                tvSystem.Nodes.Add(New TreeNodeHardware("GAPB", enumTreeViewHardwareImages.GAPB, 0, 0, My.Resources.GlobalAPBGroups))
                subReadGAPB()
            End If

            tvSystem.Nodes.Add(New TreeNodeHardware("Maps", enumTreeViewHardwareImages.MapsIcon, 0, 0, My.Resources.Maps))
            tvSystem.Nodes.Add(New TreeNodeHardware("VideoSystems", enumTreeViewHardwareImages.VideoSystem, 0, 0, My.Resources.VideoSystems))
            ' Nodes(0) is the AccessLevel node, the first one added to tvUsers.
            tvUsers.Nodes(0).Expand()
            subReadOperators()
            ' "Run scenarios" holds the enabled scenarios that list this login (gintLogin, set just above),
            ' under the licence that takes the server's scenario messages (frmKomunikacija.ReceiveAndSend, type 56).
            tsmiRunScenarios.DropDownItems.Clear()
            ' The menu is cleared before this, so calling setup again does not duplicate entries;
            ' under the AccessControl licence it stays empty.
            If MELNEZOLicense <> LicenseTypes.AccessControl Then
                For Each drScenario As DataRow In gdtScenarios.Rows
                    frmKomunikacija.subAddScenarioMenuItem(drScenario)
                Next
            End If
            subReadPortals()

            ' Controller types are read before controllers, and both follow subReadPortals.
            subReadControllerTypes(gstrControllersName)
            subReadControllers()

            'Solving problem with hidden Portals with no Controllers

            glistHidePortals.Clear()

            ' A portal node with no child nodes is hidden only if gdtControlers still has rows
            ' whose Portal equals the node's Name. The Name goes into the filter without quotes,
            ' so it is compared as a number. Example: node "5" with no children and a controller
            ' row with Portal 5 is hidden, while a childless portal with no controller rows stays
            ' visible.
            For Each trvPortal As TreeNode In tvSystem.Nodes("Portals").Nodes
                If trvPortal.Nodes.Count = 0 Then
                    If gdtControlers.Select("Portal = " & trvPortal.Name).Count > 0 Then
                        glistHidePortals.Add(trvPortal.Name)
                    End If
                End If
            Next

            ' Removal is kept out of the scan loop, so the collection being enumerated is not
            ' changed during the scan. ContainsKey guards against a key that is already gone.
            For Each intHidePortal In glistHidePortals
                If tvSystem.Nodes("Portals").Nodes.ContainsKey(intHidePortal.ToString) Then tvSystem.Nodes("Portals").Nodes(intHidePortal.ToString).Remove()
            Next

            subReadAccessLevels()
            subReadDepartment()

            subReadSites()

            subReadMaps()

            ' Item(0) throws if glistControllerTypes is empty, which sends setup to the outer
            ' Catch before the trees and tool strips are enabled.
            subReadVideoSystems() : tsmiAddEWS.Text = glistControllerTypes.Item(0).Name

            ' The trees and tool strips are enabled only after every read above has succeeded.
            tvSystem.Enabled = True
            tvUsers.Enabled = True

            frmMainLoading.tmrCloseForm.Enabled = True
            tsTop.Enabled = True
            tsLeft.Enabled = True
            tsRight.Enabled = True
            tsBottom.Enabled = True

            ' Runs after subReadMaps, because the saved map IDs are checked against gdtMaps.
            subIscrtajMapi()

            subLoadToolbars()

            GetCustomEncryption()

            ' glistMessageForServer is shared, so it is cleared before each command and its
            ' subcommand are added and sent. A failure here goes to the outer Catch and skips the
            ' next command and the event timer.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(Communication.enumServerCommands.Synchronization)
            glistMessageForServer.Add(Communication.enumSynchronizationCommads.DBVersion)
            frmKomunikacija.fnSendCommandToServer()

            ' The second command has its own Try, so a failure is only logged and tmrEvents is
            ' still enabled.
            Try
                glistMessageForServer.Clear()
                glistMessageForServer.Add(Communication.enumServerCommands.MasterPOSTS)
                glistMessageForServer.Add(Communication.enumMasterPOSTS.AllowClientConnectionUpdate)
                frmKomunikacija.fnSendCommandToServer()
            Catch ex As Exception
                subAddEventToTable(Now(), System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            End Try

            ' The event timer starts last, once the trees and server requests are in place.
            frmKomunikacija.tmrEvents.Enabled = True
        Catch ex As Exception
            subAddEventToTable(Now(), System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#Region "Enable/Disable Menu"

    ''' <summary>
    ''' On Error Resume Next skips only the failing statement, e.g. a missing grid column, and
    ''' carries on with the rest. Flags are read by number from gblnLoginDozvoli. When an item is
    ''' set more than once, the last assignment is the one that holds.
    ''' </summary>
    Friend Sub subEnableMenu()
        On Error Resume Next

        ' The Database menu after this needs all three: the login name "Admin", a nonzero
        ' gintLogin and a server at 127.0.0.1.
        tsmiOpenLogsFolder.Enabled = gblnLoginDozvoli(11)

        'Database
        mnuDatabase.Visible = (gstrLoginName = "Admin" And gintLogin <> 0 And gstrServerIPAddress = "127.0.0.1")

        tsbtnPanelEvents.Enabled = gblnLoginDozvoli(13)       'PANEL
        ' The find-user button is enabled if any one of flags 8, 4 or 2 is set.
        tsbtnFindUser.Enabled = gblnLoginDozvoli(8) Or gblnLoginDozvoli(4) Or gblnLoginDozvoli(2)
        tsbtnUsers.Enabled = gblnLoginDozvoli(2)

        tsbtnAccessReport.Enabled = gblnLoginDozvoli(4)
        tsbtnFireReport.Enabled = gblnLoginDozvoli(4)
        tsbtnTAReport.Enabled = gblnLoginDozvoli(4)
        tsmiRunScenarios.Visible = gblnLoginDozvoli(8)
        tsmiAutomaticFireReportPrinting.Visible = gblnLoginDozvoli(11)
        tsmiScheduled_Tasks.Visible = gblnLoginDozvoli(11)
        tsmiMailSettings.Visible = gblnLoginDozvoli(11)
        TsmiQRCode.Visible = gblnLoginDozvoli(11)
        tsmiWebReport.Visible = gblnLoginDozvoli(2)
        tsmiScenarios.Visible = gblnLoginDozvoli(1)

        'Site Menu (Area)
        cmsArea.Enabled = gblnLoginDozvoli(1)

        tsmiSiteProperties.Enabled = gblnLoginDozvoli(1)
        tsmiSiteAddSite.Enabled = gblnLoginDozvoli(1)
        tsmiSiteDelete.Enabled = gblnLoginDozvoli(1)
        tsmiSiteAddArea.Enabled = gblnLoginDozvoli(1)
        tsmiRiseSiteFire.Enabled = gblnLoginDozvoli(9)
        tsmiResetSiteFire.Enabled = gblnLoginDozvoli(1)
        tsmiMuster.Enabled = gblnLoginDozvoli(4)
        tsmiSiteRiseFireFromToolbar.Enabled = gblnLoginDozvoli(1)
        tsmiSiteResetFireFromToolbar.Enabled = gblnLoginDozvoli(1)
        tsmiSiteMusterReportFromToolbar.Enabled = gblnLoginDozvoli(4)

        cmsSites.Enabled = gblnLoginDozvoli(1)
        cmsSiteFromToolbar.Enabled = gblnLoginDozvoli(1)
        cmsWorkGroups.Enabled = gblnLoginDozvoli(6)
        cmsWorkgroup.Enabled = gblnLoginDozvoli(1)
        cmsShift.Enabled = gblnLoginDozvoli(1)
        cmsTAHolidays.Enabled = gblnLoginDozvoli(1)
        cmsTAHolidaysItem.Enabled = gblnLoginDozvoli(1)

        'System
        tsmiImport.Visible = gblnLoginDozvoli(2)
        tsmiExport.Visible = gblnLoginDozvoli(2)
        tsmiSystem_Parameters.Visible = gblnLoginDozvoli(11)
        tsmiBiometry.Visible = gblnLoginDozvoli(2)

        'Menu View
        mnuView.Visible = True

        tsmiCardPrinting.Visible = gblnLoginDozvoli(2)
        ' Login 0 is treated apart from the others here, and again for the event columns and the
        ' web report below.
        If gintLogin = 0 Then
            tsmiClear_Events.Visible = False
        Else
            tsmiClear_Events.Visible = True
        End If

        'Portals Menu
        tsmiAddPortal.Visible = gblnLoginDozvoli(1)
        tsmiSearchPortals.Visible = gblnLoginDozvoli(1)
        ' Every item in the portal context menu follows flag 1; the loop assumes each item is a
        ' ToolStripMenuItem.
        For Each tsmi As ToolStripMenuItem In cmsPortal.Items
            tsmi.Visible = gblnLoginDozvoli(1)
        Next

        'Controller Menu
        tsmiControllerProperties.Visible = gblnLoginDozvoli(1)

        ' A shared Boolean drives each group of related items so that they always change together.
        Dim blnStartStop As Boolean = gblnLoginDozvoli(11) Or gblnLoginDozvoli(8)
        tsmiStartPool.Visible = blnStartStop
        tsmiStopPool.Visible = blnStartStop

        tsmiConfigure.Visible = gblnLoginDozvoli(1)
        tsmiControllerSetTime.Visible = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        tsmiReloadKeys.Visible = gblnLoginDozvoli(2)
        tsmiControlerDelete.Visible = gblnLoginDozvoli(1)

        tsmiController_Firmware_Uppdate.Visible = gblnLoginDozvoli(1)

        Dim blnController_Check_Online_Read_Settings_Restart_APB = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        tsmiController_Check_online.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiController_Read_Settings.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiController_ResetAPB.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiControlerResetAPBFromToolbar.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiDeletePendingUpdatesController.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiCopySettingsToOtherControllers.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiSetCounter.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiSetCounterFromToolbar.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiGetCounter.Visible = blnController_Check_Online_Read_Settings_Restart_APB
        tsmiGetCounterFromToolbar.Visible = blnController_Check_Online_Read_Settings_Restart_APB

        'Reader Menu
        tsmiReaderItemProperties.Visible = gblnLoginDozvoli(1)

        tsmiReader_Online.Visible = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8) Or gblnLoginDozvoli(11) Or gblnLoginDozvoli(2)

        tsmiReader_Firmware_Update.Visible = gblnLoginDozvoli(1)
        tsmiReader_Send_Configuration.Visible = gblnLoginDozvoli(1)

        Dim blnReader_Read_Properties_Calibrate = gblnLoginDozvoli(1) Or gblnLoginDozvoli(2) Or gblnLoginDozvoli(8)
        tsmiReader_Read_Properties.Visible = blnReader_Read_Properties_Calibrate
        tsmiCalibrate.Visible = blnReader_Read_Properties_Calibrate
        tsmiMemoryStatus.Visible = blnReader_Read_Properties_Calibrate
        tsmiDeletePendingUpdatesReader.Visible = blnReader_Read_Properties_Calibrate
        tsmiDeleteExpiredUsersFromReader.Visible = blnReader_Read_Properties_Calibrate
        tsmiUploadUsersToReader.Visible = blnReader_Read_Properties_Calibrate
        tsmiDeleteAllFingerprints.Visible = blnReader_Read_Properties_Calibrate

        'Free Inputs Menu
        tsmiFreeInputProperties.Visible = gblnLoginDozvoli(1)
        'Door Open/Lock/Unlock

        tsmiDoorItemProperties.Visible = gblnLoginDozvoli(1)

        ' Assigned to a variable declared outside this method, so the value remains after the
        ' method returns.
        blnDoorOpenLockUnlock = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        tsmiDoorItemOpen.Visible = blnDoorOpenLockUnlock
        tsmiDoorItemLock.Visible = blnDoorOpenLockUnlock
        tsmiDoorItemUnlock.Visible = blnDoorOpenLockUnlock
        tsmiDoorOpenFromToolstrip.Visible = blnDoorOpenLockUnlock
        tsmiDoorLockFromToolstrip.Visible = blnDoorOpenLockUnlock
        tsmiDoorUnlockFromToolstrip.Visible = blnDoorOpenLockUnlock

        'Free Outputs Menu
        tsmiFreeOutputProperties.Visible = gblnLoginDozvoli(1)

        ' Also assigned to a variable declared outside this method. The context-menu items and
        ' their toolbar copies get the same value.
        blnOutputEnableDisableActivate = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        tsmiFreeOutputEnable.Visible = blnOutputEnableDisableActivate
        tsmiFreeOutputDisable.Visible = blnOutputEnableDisableActivate
        tsmiFreeOutputActivate.Visible = blnOutputEnableDisableActivate
        tsmiOutputON.Visible = blnOutputEnableDisableActivate
        tsmiOutputOFF.Visible = blnOutputEnableDisableActivate

        tsmiOutputActivateFromToolbar.Visible = blnOutputEnableDisableActivate
        tsmiOutputDisableFromToolbar.Visible = blnOutputEnableDisableActivate
        tsmiOutputEnableFromToolbar.Visible = blnOutputEnableDisableActivate
        tsmiOutputOFFFromToolbar.Visible = blnOutputEnableDisableActivate
        tsmiOutputONFromToolbar.Visible = blnOutputEnableDisableActivate

        'Operators Menu
        tsmiOperatorsAdd.Visible = gblnLoginDozvoli(1)
        tsmiOperatorProperties.Visible = gblnLoginDozvoli(3)
        tsmiChangeOperatorPassword.Visible = gblnLoginDozvoli(1)
        tsmiDeleteOperator.Visible = gblnLoginDozvoli(1)

        tsmiWiegand.Visible = gblnLoginDozvoli(1)

        'AL menu
        tsmiAccessLevelAddAL.Visible = gblnLoginDozvoli(2)
        tsmiALProperties.Visible = gblnLoginDozvoli(2)
        tsmiALDelete.Visible = gblnLoginDozvoli(2)

        'Deprtments menu
        tsmiDepartments_Add.Visible = gblnLoginDozvoli(2)
        tsmiDepartment_Edit.Visible = gblnLoginDozvoli(2)
        tsmiDepartment_Delete.Visible = gblnLoginDozvoli(2)

        ' For any login other than 0, this replaces the flag-2 visibility set earlier: the web
        ' report shows only when the server is 127.0.0.1.
        If gintLogin <> 0 Then tsmiWebReport.Visible = gstrServerIPAddress = "127.0.0.1"

        ' Unlike the Or groups, pending updates need all three flags together.
        tsmiPendingUpdates.Visible = (gblnLoginDozvoli(1) And gblnLoginDozvoli(8) And gblnLoginDozvoli(11))

        ' Only login ID 1 sees the server restart item.
        tsmiRestartServer.Visible = gintLogin = 1

        ' Overwritten again in the Maps section below, where flags 1 or 8 decide; that later value
        ' is the one that remains.
        tsmiHardwareCommunication.Visible = gintLogin <> 0

        ' Login 0 sees all five event columns; any other login gets each column from its own flag,
        ' 40, 44, 45, 46 and 47.
        If gintLogin = 0 Then
            sfdgvEvents.Columns("colDevice").Visible = True : sfdgvEvents.Columns("colEvent").Visible = True : sfdgvEvents.Columns("colUser").Visible = True : sfdgvEvents.Columns("colID").Visible = True : sfdgvEvents.Columns("colCameraImage").Visible = True
        Else
            sfdgvEvents.Columns("colDevice").Visible = gblnLoginDozvoli(40) : sfdgvEvents.Columns("colEvent").Visible = gblnLoginDozvoli(44) : sfdgvEvents.Columns("colUser").Visible = gblnLoginDozvoli(45) : sfdgvEvents.Columns("colID").Visible = gblnLoginDozvoli(46) : sfdgvEvents.Columns("colCameraImage").Visible = gblnLoginDozvoli(47)
        End If
        'Maps Menu
        tsmiAddMap.Visible = gblnLoginDozvoli(12)
        tsmiMapProperties.Visible = gblnLoginDozvoli(12)
        tsmiDeleteMap.Visible = gblnLoginDozvoli(12)
        tsmiHardwareCommunication.Visible = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        'Import/Export Menu
        tsmiImportExport.Visible = gblnLoginDozvoli(2)
        'GAPB
        tsmiAddGAPB.Visible = gblnLoginDozvoli(1)
        tsmiGAPBProperties.Visible = gblnLoginDozvoli(1)
        tsmiGAPBDelete.Visible = gblnLoginDozvoli(1)
        Dim blnGAPBDisableEnableReset = gblnLoginDozvoli(1) Or gblnLoginDozvoli(8)
        tsmiEnableGAPB.Visible = blnGAPBDisableEnableReset
        tsmiDisableGAPB.Visible = blnGAPBDisableEnableReset
        tsmiResetGAPB.Visible = blnGAPBDisableEnableReset
        tsmiGAPBEnableFromToolstrip.Visible = blnGAPBDisableEnableReset
        tsmiGAPBDisableFromToolstrip.Visible = blnGAPBDisableEnableReset
        tsmiGAPBResetFromToolstrip.Visible = blnGAPBDisableEnableReset

        'Video systems

        Dim blnVideoSystemsOperations = gblnLoginDozvoli(1)
        cmsVideoSystems.Enabled = blnVideoSystemsOperations
        cmsVideoSystem.Enabled = blnVideoSystemsOperations
        cmsCamera.Enabled = blnVideoSystemsOperations
        'Panel

        scEvents.Panel2Collapsed = Not gblnLoginDozvoli(13)

        If gblnLoginDozvoli(13) = True Then

            For Each ctrl As Control In tlpUserEvent.Controls
                If ctrl.Tag IsNot Nothing Then ctrl.Visible = glistAccessEventDetails.Contains(ctrl.Tag.ToString)
            Next

        End If

        lblUserEdit.Enabled = gblnLoginDozvoli(2)

        ' The Demo limits come last, so they override earlier permission results;
        ' tsmiRiseSiteFire, for example, ends up needing both a non-Demo licence and flag 9.
        Dim blnEnabaleDemo As Boolean = (MELNEZOLicense <> LicenseTypes.Demo)

        tsmiWebReport.Enabled = blnEnabaleDemo
        tsmiScheduled_Tasks.Enabled = blnEnabaleDemo
        tsmiScenarios.Enabled = blnEnabaleDemo
        tsmiPrintCards.Enabled = blnEnabaleDemo
        tsmiCardDesign.Enabled = blnEnabaleDemo
        tsmiRiseSiteFire.Enabled = blnEnabaleDemo And gblnLoginDozvoli(9)
        tsmiResetSiteFire.Enabled = blnEnabaleDemo And gblnLoginDozvoli(1)
        tsmiSiteRiseFireFromToolbar.Enabled = blnEnabaleDemo And gblnLoginDozvoli(1)
        tsmiSiteResetFireFromToolbar.Enabled = blnEnabaleDemo And gblnLoginDozvoli(1)

        ' This replaces the flag-4 Enabled value set earlier with the licence check, while
        ' visibility follows flag 5.
        tsbtnTAReport.Enabled = blnEnabaleDemo : tsbtnTAReport.Visible = gblnLoginDozvoli(5)
    End Sub
#End Region

    ''' <summary>
    ''' Reads Maps.txt from a Servers subfolder named after tsmiServerName.Text and creates the
    ''' folder if it is missing. Records are split on "#" and fields on "|" in this order: map ID,
    ''' mode, screen device name, width, height, x, y. Example: "7|1||800|600|100|50" opens map 7 as
    ''' a normal 800×600 window at (100, 50). Any parse error ends the loop through the empty Catch,
    ''' and windows already opened stay open.
    ''' </summary>
    Private Sub subIscrtajMapi()
        Try
            Dim strFolderPath As String = My.Application.Info.DirectoryPath & "\Servers\" & tsmiServerName.Text
            Dim strFolderExists = Directory.Exists(strFolderPath)

            If strFolderExists = False Then Directory.CreateDirectory(strFolderPath)

            strFolderPath += "\Maps.txt"

            If File.Exists(strFolderPath) Then
                Dim srIn As StreamReader = New StreamReader(strFolderPath)
                Dim strText As String = srIn.ReadToEnd
                srIn.Close()

                ' An empty file opens no maps.
                If strText.Length = 0 Then Exit Sub

                Dim arrTekst() As String

                For Each strTekst As String In Split(strText, "#")
                    If strTekst <> "" Then
                        arrTekst = Split(strTekst, "|")
                        ' A record with fewer than seven fields, or with a field that is not a
                        ' number, throws when read and stops the remaining records.
                        If arrTekst.Length > 0 Then
                            Dim intMapID As Integer = CInt(arrTekst(0))
                            ' IDs missing from gdtMaps are skipped; Rows.Find needs gdtMaps to
                            ' have a primary key.
                            If IsNothing(gdtMaps.Rows.Find(intMapID)) = True Then Continue For

                            Dim frmMapa As New frmMap(intMapID)
                            ' The usable area is taken as the total width of all screens and the
                            ' tallest screen's height. Two 1920×1080 screens give 3840 by 1080, so
                            ' a saved x of 4000 becomes 0.
                            Dim screens = Screen.AllScreens
                            Dim sumWidth As Integer = 0
                            Dim maxHeight As Integer = 0
                            For Each scrItem As Screen In screens
                                sumWidth = sumWidth + scrItem.Bounds.Width
                                If scrItem.Bounds.Height > maxHeight Then
                                    maxHeight = scrItem.Bounds.Height
                                End If
                            Next

                            ' Mode "2" maximises the window on the screen whose DeviceName matches
                            ' field 2. If no screen matches, the form is shown without a set
                            ' location or state.
                            Select Case arrTekst(1)
                                Case "2"
                                    For Each scrItem As Screen In Screen.AllScreens
                                        If scrItem.DeviceName = arrTekst(2) Then
                                            frmMapa.Location = scrItem.Bounds.Location
                                            frmMapa.WindowState = FormWindowState.Maximized
                                            frmMapa.StartPosition = FormStartPosition.Manual
                                        End If
                                    Next
                                    frmMapa.Show(Me)
                                Case Else
                                    frmMapa.WindowState = FormWindowState.Normal
                                    ' Only values above the area are reset to 0; negative
                                    ' coordinates are kept as saved.
                                    Dim x = If(CInt(arrTekst(5)) > sumWidth, 0, CInt(arrTekst(5)))
                                    Dim y = If(CInt(arrTekst(6)) > maxHeight, 0, CInt(arrTekst(6)))
                                    frmMapa.Show(Me)
                                    ' A saved width or height larger than the area maximises the
                                    ' window instead of sizing it. SetDesktopLocation is applied
                                    ' in either case, after the window is shown.
                                    If CInt(arrTekst(3)) > sumWidth OrElse CInt(arrTekst(4)) > maxHeight Then
                                        frmMapa.WindowState = FormWindowState.Maximized
                                    Else
                                        frmMapa.Width = CInt(arrTekst(3))
                                        frmMapa.Height = CInt(arrTekst(4))
                                    End If
                                    frmMapa.SetDesktopLocation(x, y)
                            End Select

                        End If
                    End If
                Next
            End If
        Catch : End Try
    End Sub

End Class
