' Context-menu and tree double-click handlers on the main form for the system tree (video systems
' and cameras) and the users tree (access levels, departments, operators, workgroups, shifts,
' holidays, reports). Add and properties actions open an editor form, often after setting the
' shared gblnNew flag to True for add or False for edit. Delete actions read the numeric ID from
' the selected node's Name and ask for Yes/No confirmation. Most then check local DataTables for
' the item or for dependent rows before filling the shared glistMessageForServer buffer and
' handing it to frmKomunikacija.fnSendCommandToServer. Each delete message has the same layout: a
' command byte, a size byte of 3, and the ID as four little-endian bytes.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Ionic.Zip
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Syncfusion.Windows.Forms.Gauge
Imports Syncfusion.Windows.Forms.Tools
Imports CrystalDecisions.CrystalReports.Engine
Imports Syncfusion.WinForms.DataGrid.Events
Imports System.Drawing.Imaging
Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Enums
Imports Newtonsoft.Json
Imports System.Reflection

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes a video system only when its tree node has no child nodes; GetNodeCount(False)
    ''' counts direct children only, so a system that still has cameras under it gets the
    ''' information notice instead.
    ''' </summary>
    Private Sub tsmiVideoSystemDelete_Click(sender As Object, e As EventArgs) Handles tsmiVideoSystemDelete.Click
        Try
            If tvSystem.SelectedNode.GetNodeCount(False) = 0 Then
                Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
                    ' The node Name holds the numeric ID; the implicit String-to-Integer
                    ' conversion throws for a non-numeric name, which lands in the Catch below.
                    Dim VSID As Integer = tvSystem.SelectedNode.Name

                    ' Clear first because the buffer is shared by every sender in the form; bytes
                    ' left from an earlier command would otherwise be sent along.
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(7) 'Byte 0
                    glistMessageForServer.Add(3) 'Size Byte
                    ' BitConverter writes the ID in machine byte order, little-endian on the usual
                    ' Windows platforms, giving the same four bytes as the manual shifting used by
                    ' the user-tree deletes.
                    glistMessageForServer.AddRange(BitConverter.GetBytes(VSID)) 'ID of Video System

                    ' A False result means the command did not reach the server; the notice is
                    ' shown modelessly so the handler returns right away.
                    If frmKomunikacija.fnSendCommandToServer = False Then
                        Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmErr.Show()
                    End If
                End If
            Else
                Dim frmErr As New frmNotification(NotificationType.information, My.Resources.DeleteCamerasFromVS, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If
        Catch ex As Exception
            ' Any exception, including a missing selected node, is logged through
            ' subAddEventToTable with the method name and message instead of being shown to the
            ' user.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add-camera form for the selected video system, choosing the form by the system's
    ''' Stype column.
    ''' </summary>
    Private Sub tsmiVideoSystemAddCamera_Click(sender As Object, e As EventArgs) Handles tsmiVideoSystemAddCamera.Click
        Try
            Dim iVSID As Integer = tvSystem.SelectedNode.Name
            ' Rows.Find searches the primary key of gdtVideoSystems, so the table needs a key on
            ' the ID column; a miss shows the not-found notice with the node name appended.
            Dim dr As DataRow = gdtVideoSystems.Rows.Find(iVSID)
            If dr IsNot Nothing Then
                Dim iSType As Integer = dr("Stype")

                ' Only Stype values 1 through 4 have an add form here; any other type falls
                ' through and the click does nothing.
                Select Case iSType
                    Case 1 To 4
                        Dim frmAdd As New AddCameraNXWitness(iVSID)
                        frmAdd.Show(Me)
                End Select

            Else
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.VideoSystemNotFoundByIndex & " " & tvSystem.SelectedNode.Name, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected camera; unlike the video-system delete there is no local table check,
    ''' and the ID goes to the server straight after confirmation.
    ''' </summary>
    Private Sub tsmiCameraRemoveCamera_Click(sender As Object, e As EventArgs) Handles tsmiCameraRemoveCamera.Click
        Try
            Dim iCamID As Integer = tvSystem.SelectedNode.Name
            Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
            ' Any answer other than Yes leaves before the shared buffer is touched.
            If frm.ShowDialog() <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

            glistMessageForServer.Clear()
            glistMessageForServer.Add(8) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.AddRange(BitConverter.GetBytes(iCamID)) 'ID

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Replays the item remembered in ItemClickedType and ItemClickedRedBr, passing True and the
    ''' current time to subShowVideo.
    ''' </summary>
    Private Sub tsmiVievLiveToolstrip_Click(sender As Object, e As EventArgs)
        subShowVideo(Me.ItemClickedType, Me.ItemClickedRedBr, True, Now, True)
    End Sub

    Private Sub tsmiViewRecordingToolstrip_Click(sender As Object, e As EventArgs)
        ' The clicked item's Tag holds a minute count and the start time is that many minutes
        ' before now, e.g. Tag "15" at 10:30 gives 10:15. CInt throws if the Tag is empty or not
        ' numeric.
        subShowVideo(Me.ItemClickedType, Me.ItemClickedRedBr, False, Now.AddMinutes(-CInt(DirectCast(sender, ToolStripMenuItem).Tag)), True)
    End Sub

#Region "Users"

    ''' <summary>
    ''' Opens a new frmAccessLevel; the constructor argument True is used for add, while the
    ''' properties handler below passes False.
    ''' </summary>
    Private Sub tsmiALAddUG_Click(sender As Object, e As EventArgs) Handles tsmiAccessLevelAddAL.Click
        Dim frmAdd As New frmAccessLevel(True)
        frmAdd.Show(Me)

    End Sub

    ''' <summary>
    ''' Access levels named "1" and "2" cannot be deleted, so their Delete item is greyed out; the
    ''' delete handler repeats this rule as iIndex &lt; 3.
    ''' </summary>
    Private Sub cmsAccessLevel_Opening(sender As Object, e As CancelEventArgs) Handles cmsAccessLevel.Opening
        Dim strGetUser As String = tvUsers.SelectedNode.Name
        Select Case strGetUser
            Case "1", "2"
                tsmiALDelete.Enabled = False
            Case Else
                tsmiALDelete.Enabled = True
        End Select
    End Sub

    Private Sub tsmiALProperties_Click(sender As Object, e As EventArgs) Handles tsmiALProperties.Click
        Dim frmAdd As New frmAccessLevel(False)
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiALDelete_Click(sender As Object, e As EventArgs) Handles tsmiALDelete.Click
        ' With On Error Resume Next a runtime error skips to the next statement; if the node Name
        ' is not numeric, iIndex keeps its default 0 and the next check exits.
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        ' IDs 1 and 2 are kept, matching the disabled menu item.
        If iIndex < 3 Then Exit Sub

        Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
        If frm.ShowDialog() = DialogResult.Yes Then
            ' Any user row whose AccessLevel equals this ID blocks the delete; the filter text is
            ' built from the Integer ID, e.g. "AccessLevel = 5".
            Dim drFind() = gdtUsers.Select("AccessLevel = " & iIndex.ToString)
            Dim dr As DataRow = drFind.FirstOrDefault
            If dr IsNot Nothing Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.UsersInAL, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
                Exit Sub
            End If

            glistMessageForServer.Clear()
            glistMessageForServer.Add(110) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            ' The ID is split into four little-endian bytes by hand: for ID 300 (0x12C) the bytes
            ' are 44, 1, 0, 0.
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            ' The top eight bits need no mask for a non-negative ID, since the shift leaves a
            ' value from 0 to 127.
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' gblnNew is set before the form is created and shown; True here, False in the edit handler,
    ''' with the same form class for both.
    ''' </summary>
    Private Sub tsmiDepartments_Add_Click(sender As Object, e As EventArgs) Handles tsmiDepartments_Add.Click
        gblnNew = True
        Dim frmAdd As New frmDepartment
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiDepartment_Edit_Click(sender As Object, e As EventArgs) Handles tsmiDepartment_Edit.Click
        gblnNew = False
        Dim frmAdd As New frmDepartment
        frmAdd.Show(Me)

    End Sub

    ''' <summary>
    ''' Departments 0 and 1 cannot be deleted (iIndex &lt; 2); a non-numeric node Name leaves iIndex
    ''' at 0 and also exits.
    ''' </summary>
    Private Sub tsmiDepartment_Delete_Click(sender As Object, e As EventArgs) Handles tsmiDepartment_Delete.Click
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        If iIndex < 2 Then Exit Sub
        Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
        If frm.ShowDialog() = DialogResult.Yes Then
            ' The department must exist in gdtDepartments by primary key; if not, the handler ends
            ' without any message.
            Dim drFind As DataRow = gdtDepartments.Rows.Find(iIndex)
            If IsNothing(drFind) Then
                Exit Sub
            End If
            drFind = Nothing
            ' drFind is reused for the first user in the department; any match shows the in-use
            ' notice and stops before sending.
            drFind = (From dr As DataRow In gdtUsers.Select("Department = " & iIndex.ToString)).FirstOrDefault
            If IsNothing(drFind) = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.UsersInDepartment, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
                Exit Sub
            End If

            ' Same message layout as the other deletes, with its own command byte.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(120) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' gblnNew is True for a new operator; the properties handler below sets it to False for the
    ''' same form class.
    ''' </summary>
    Private Sub tsmiOperatorsAdd_Click(sender As Object, e As EventArgs) Handles tsmiOperatorsAdd.Click
        gblnNew = True
        Dim frmAdd As New frmOperator
        frmAdd.Show(Me)

    End Sub

    Private Sub cmsOperator_Opening(sender As Object, e As CancelEventArgs) Handles cmsOperator.Opening
        ' Delete is visible only when entry 3 of gblnLoginDozvoli is True and the selected
        ' operator is not ID 1; CInt throws for a non-numeric node Name while the menu is opening.
        tsmiDeleteOperator.Visible = gblnLoginDozvoli(3) AndAlso (CInt(tvUsers.SelectedNode.Name) <> 1)
        ' The password item appears only on the node whose text equals gstrLoginName.
        tsmiChangeOperatorPassword.Visible = (tvUsers.SelectedNode.Text = gstrLoginName)
    End Sub

    Private Sub tsmiOperatorProperties_Click(sender As Object, e As EventArgs) Handles tsmiOperatorProperties.Click
        gblnNew = False
        Dim frmAdd As New frmOperator
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiChangeOperatorPassword_Click(sender As Object, e As EventArgs) Handles tsmiChangeOperatorPassword.Click
        Dim frmAdd As New frmChangeOperatorPassword
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiDeleteOperator_Click(sender As Object, e As EventArgs) Handles tsmiDeleteOperator.Click
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        ' Operator 1 is never deleted, matching the hidden menu item; the check is repeated here
        ' as well.
        If iIndex = 1 Then Exit Sub
        Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
        If frm.ShowDialog <> DialogResult.Yes Then Exit Sub

        ' Only an operator present in gdtOperators is sent; an unknown ID ends quietly. No
        ' dependent-row check is made here.
        Dim drFind As DataRow = gdtOperators.Rows.Find(iIndex)
        If drFind IsNot Nothing Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(130) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If

        End If
    End Sub

    Private Sub tsmiAddWorkgroup_Click(sender As Object, e As EventArgs) Handles tsmiAddWorkgroup.Click
        gblnNew = True
        ' frmWorkGroup is used through its VB default instance, so repeated clicks show the same
        ' form object rather than a new one.
        frmWorkGroup.Show(Me)

    End Sub

    Private Sub tsmiWorkgroupProperties_Click(sender As Object, e As EventArgs) Handles tsmiWorkgroupProperties.Click
        gblnNew = False
        frmWorkGroup.Show(Me)

    End Sub

    Private Sub tsmiWorkgroup_AddShift_Click(sender As Object, e As EventArgs) Handles tsmiWorkgroup_AddShift.Click

        gblnNew = True
        ' Adding a shift also goes through the default frmShift instance with gblnNew True; the
        ' properties handler below sets it to False.
        frmShift.Show(Me)

    End Sub

    Private Sub tsmiWorkgroup_Delete_Click(sender As Object, e As EventArgs) Handles tsmiWorkgroup_Delete.Click
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        ' The confirmation text appends the node's display text to the resource string so the user
        ' sees which workgroup is meant.
        Dim frm As New frmNotification(NotificationType.question, My.Resources.DeleteWorkgroup & " " & tvUsers.SelectedNode.Text, NotificationDialogType.Yes_No, False, Nothing)
        If frm.ShowDialog = DialogResult.Yes Then
            ' Any user in the workgroup blocks the delete; unlike departments, the workgroup
            ' itself is not looked up locally first.
            Dim drFind = gdtUsers.Select("Workgroup = " & iIndex.ToString)
            Dim dr As DataRow = drFind.FirstOrDefault
            If IsNothing(dr) = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.UsersInWorkgroup, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
                Exit Sub
            End If


            glistMessageForServer.Clear()
            glistMessageForServer.Add(200) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If

        End If

    End Sub

    Private Sub tsmiShift_Properties_Click(sender As Object, e As EventArgs) Handles tsmiShift_Properties.Click
        gblnNew = False
        frmShift.Show(Me)

    End Sub

    Private Sub tsmiShift_Delete_Click(sender As Object, e As EventArgs) Handles tsmiShift_Delete.Click
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        Dim frm As New frmNotification(NotificationType.question, My.Resources.DeleteShift & " " & tvUsers.SelectedNode.Text, NotificationDialogType.Yes_No, False, Nothing)
        ' Shift deletion sends its command right after Yes, with no local existence or dependency
        ' check.
        If frm.ShowDialog = DialogResult.Yes Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(201) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If
        End If

    End Sub

    Private Sub tsmiHolidayTA_Add_Click(sender As Object, e As EventArgs) Handles tsmiHolidayTA_Add.Click
        Dim frmAdd As New frmHolidaysTA
        ' gblnNew is set after construction but before Show here, while the department and
        ' operator handlers set it before creating the form.
        gblnNew = True
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiTAHolidaysItemProperties_Click(sender As Object, e As EventArgs) Handles tsmiTAHolidaysItemProperties.Click
        Dim frmAdd As New frmHolidaysTA
        gblnNew = False
        frmAdd.Show(Me)

    End Sub

    Private Sub tsmiTAHolidaysItemDelete_Click(sender As Object, e As EventArgs) Handles tsmiTAHolidaysItemDelete.Click
        On Error Resume Next
        Dim iIndex As Integer = tvUsers.SelectedNode.Name
        Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            ' The holiday must exist in gdtHolidaysTA by primary key; otherwise the handler ends
            ' without a message.
            Dim drFind As DataRow = gdtHolidaysTA.Rows.Find(iIndex)
            If IsNothing(drFind) Then
                Exit Sub
            End If

            glistMessageForServer.Clear()
            glistMessageForServer.Add(202) 'Byte 0
            glistMessageForServer.Add(3) 'Size Byte
            glistMessageForServer.Add(iIndex And &HFF)
            glistMessageForServer.Add((iIndex >> 8) And &HFF)
            glistMessageForServer.Add((iIndex >> 16) And &HFF)
            glistMessageForServer.Add(iIndex >> 24)

            If frmKomunikacija.fnSendCommandToServer = False Then
                Dim frmErr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmErr.Show()
            End If

        End If
    End Sub

    Private Sub tvUsers_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvUsers.NodeMouseDoubleClick
        On Error Resume Next
        ' Top-level nodes are matched by their own Name, second-level nodes by their parent's Name
        ' and then their own Name; deeper levels do nothing.
        Select Case e.Node.Level
            Case 0
                Select Case e.Node.Name
                    Case "Users"
                        ' Showing users has no permission check in this handler.
                        subShowUsers()

                    Case "FCards"
                        ' Entry 2 of gblnLoginDozvoli gates both card lists; without it a
                        ' NoOperatorLogged notice is shown.
                        If gblnLoginDozvoli(2) = True Then
                            ' The first constructor argument differs between the two card lists: 2
                            ' here for "FCards", 1 for "TACards" below.
                            Dim frmUsers As New frmUsers(2, Nothing, Nothing)
                            frmUsers.Show(Me)
                        Else
                            Dim frmInfo As New frmNotification(NotificationType.information, My.Resources.NoOperatorLogged, NotificationDialogType.OK, False, Nothing)
                            frmInfo.Show()
                            Return
                        End If

                End Select

            Case 1
                Select Case e.Node.Parent.Name
                    Case "AccessLevel"
                        If gblnLoginDozvoli(2) = True Then
                            ' Calls the properties handler directly with Nothing arguments; it
                            ' ignores sender and e, so this opens the same editor the context menu
                            ' opens.
                            tsmiALProperties_Click(Nothing, Nothing)
                        End If

                    Case "Reports"
                        ' All report nodes share entry 4 of gblnLoginDozvoli; a child name not
                        ' listed does nothing.
                        If gblnLoginDozvoli(4) = True Then
                            Select Case e.Node.Name
                                Case "ReportID"
                                    ' These report forms use their My.Forms default instances, so
                                    ' a second double-click shows the existing form.
                                    My.Forms.frmIDReports.Show()

                                Case "AccessReport"
                                    tsbtnAccessReport_Click(Nothing, Nothing)

                                Case "IOReports"
                                    My.Forms.frmIOReports.Show()

                                Case "HardwareReports"
                                    My.Forms.frmHardwareReport.Show()

                                Case "EvacuationReport"
                                    My.Forms.frmEvacuation.Show()

                                Case "SystemReport"
                                    My.Forms.frmSystemReports.Show()
                            End Select
                        End If

                    Case "Operators"
                        If gblnLoginDozvoli(3) = True Then
                            tsmiOperatorProperties_Click(Nothing, Nothing)
                        End If

                    Case "T_A"
                        ' Under "T_A" each child is checked separately: entry 6 for calculation,
                        ' leaves and manual punch, entry 2 for card lists, and none for TAReports.
                        Select Case e.Node.Name
                            Case "TACalculation"
                                If gblnLoginDozvoli(6) = True Then
                                    frmTACalculate.Show(Me)
                                End If

                            Case "Leaves"
                                If gblnLoginDozvoli(6) = True Then
                                    frmLeaves.Show(Me)
                                End If

                            Case "ManualPunch"
                                If gblnLoginDozvoli(6) = True Then
                                    frmManualPunch.Show(Me)
                                End If

                            Case "TACards"
                                If gblnLoginDozvoli(2) = True Then
                                    Dim frmUsers As New frmUsers(1, Nothing, Nothing)
                                    frmUsers.Show(Me)
                                Else
                                    Dim frmInfo As New frmNotification(NotificationType.information, My.Resources.NoOperatorLogged, NotificationDialogType.OK, False, Nothing)
                                    frmInfo.Show()
                                    Return
                                End If

                            Case "TAReports"
                                ' Reuses the toolbar button's click handler, passing Nothing for
                                ' sender and e.
                                tsbtnTAReport_Click(Nothing, Nothing)
                        End Select
                End Select
        End Select

    End Sub

#End Region



End Class
