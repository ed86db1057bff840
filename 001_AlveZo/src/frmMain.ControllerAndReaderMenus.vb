' Handles the context menus of the system tree and the toolbar for controllers, readers and doors,
' turning each menu action into a server command or into opening a related form. Each command
' handler clears the shared glistMessageForServer buffer and appends a group byte, a command byte
' and the target's 32-bit ID with its low byte first. It then calls
' frmKomunikacija.fnSendCommandToServer, and a False result shows a disconnection notification.
' The target ID is parsed from the selected tree node's Name, or taken from ItemClickedRedBr when
' the toolbar copy of a menu item raised the event. The two Opening handlers set which items are
' visible from login rights and the node's subtype before the menu appears.
Imports System.ComponentModel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu Controller....."
    ''' <summary>
    ''' Stops polling for the portal whose ID is the selected node's Name. Any exception, such as no
    ''' selected node or a non-numeric Name, is swallowed without a notification.
    ''' </summary>
    Private Sub tsmiStopPullingPortal_Click(sender As Object, e As EventArgs) Handles tsmiStopPullingPortal.Click
        Try
            subStartStopPullingPortal(False, CInt(tvSystem.SelectedNode.Name))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toolbar copy of the polling commands: the target comes from ItemClickedRedBr instead of the
    ''' tree selection, and True starts polling.
    ''' </summary>
    Private Sub tsmiPortalStartPoolToolstrip_Click(sender As Object, e As EventArgs) Handles tsmiPortalStartPoolToolstrip.Click
        Try
            subStartStopPullingPortal(True, ItemClickedRedBr)
        Catch
        End Try
    End Sub

    Private Sub tsmiPortalStopPoolToolstrip_Click(sender As Object, e As EventArgs) Handles tsmiPortalStopPoolToolstrip.Click
        Try
            subStartStopPullingPortal(False, ItemClickedRedBr)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmEWS modeless and owned by this form, so it stays above the main window; the False
    ''' and Nothing arguments are passed through as they are.
    ''' </summary>
    Private Sub tsmiControllerProperties_Click(sender As Object, e As EventArgs) Handles tsmiControllerProperties.Click
        Dim fc As New frmEWS(False, Nothing)
        fc.Show(Me)
    End Sub
    ''' <summary>
    ''' Marks the controller row as polling locally, then sends command 19 with the row's RedBr
    ''' split into four bytes and one trailing flag byte. The flag is &amp;HFF here and 0 in
    ''' tsmiStopPool_Click, which is the only difference between start and stop.
    ''' </summary>
    Private Sub tsmiStartPool_Click(sender As Object, e As EventArgs) Handles tsmiStartPool.Click
        Dim dr As DataRow = gdtControlers.Rows.Find(CInt(tvSystem.SelectedNode.Name))

        If Not dr Is Nothing Then dr("PoolNow") = True
        ' The buffer is shared by every handler, so clearing it first keeps bytes from an earlier
        ' command from going out with this one.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(19)       'START POOL WITH Controller parent
        ' Bytes go low first: a RedBr of 300 (&H12C) gives 44, 1, 0, 0. The last byte needs no
        ' mask because shifting by 24 already leaves only the top eight bits of a non-negative
        ' value.
        glistMessageForServer.Add(CInt(dr("RedBr")) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 8) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 16) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 24))
        glistMessageForServer.Add(&HFF)
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors tsmiStartPool_Click, with PoolNow set to False and a zero flag byte, giving seven
    ''' bytes in all.
    ''' </summary>
    Private Sub tsmiStopPool_Click(sender As Object, e As EventArgs) Handles tsmiStopPool.Click
        Dim dr As DataRow = gdtControlers.Rows.Find(CInt(tvSystem.SelectedNode.Name))
        If Not dr Is Nothing Then dr("PoolNow") = False
        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(19)       'STOP POOL, WITH CONTROLLER AS PARENT 
        glistMessageForServer.Add(CInt(dr("RedBr")) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 8) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 16) And &HFF)
        glistMessageForServer.Add((CInt(dr("RedBr")) >> 24))
        glistMessageForServer.Add(0)
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Sends command 4 for the selected controller as six bytes: group 2, the command, and the four
    ''' ID bytes, low byte first. No flag byte follows, unlike the pool commands.
    ''' </summary>
    Private Sub tsmiConfigure_Click(sender As Object, e As EventArgs) Handles tsmiConfigure.Click
        Dim controlerID As Integer = CInt(tvSystem.SelectedNode.Name)
        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(controlerID And &HFF)
        glistMessageForServer.Add((controlerID >> 8) And &HFF)
        glistMessageForServer.Add((controlerID >> 16) And &HFF)
        glistMessageForServer.Add((controlerID >> 24))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same six-byte layout as tsmiConfigure_Click, with command 9. No time value is appended to
    ''' the buffer here.
    ''' </summary>
    Private Sub tsmiControllerSetTime_Click(sender As Object, e As EventArgs) Handles tsmiControllerSetTime.Click
        Dim controlerID As Integer = CInt(tvSystem.SelectedNode.Name)

        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(9)    'SetTime
        glistMessageForServer.Add(controlerID And &HFF)
        glistMessageForServer.Add((controlerID >> 8) And &HFF)
        glistMessageForServer.Add((controlerID >> 16) And &HFF)
        glistMessageForServer.Add((controlerID >> 24))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation first and reads the node only after Yes, so cancelling sends nothing.
    ''' Command 6 follows the usual six-byte layout.
    ''' </summary>
    Private Sub tsmiReloadKeys_Click(sender As Object, e As EventArgs) Handles tsmiReloadKeys.Click
        Dim fn As New frmNotification(NotificationType.question, My.Resources.q103)
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            Dim controlerID As Integer = CInt(tvSystem.SelectedNode.Name)

            glistMessageForServer.Clear()
            glistMessageForServer.Add(2)
            glistMessageForServer.Add(6)
            glistMessageForServer.Add(controlerID And &HFF)
            glistMessageForServer.Add((controlerID >> 8) And &HFF)
            glistMessageForServer.Add((controlerID >> 16) And &HFF)
            glistMessageForServer.Add((controlerID >> 24))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deleting needs two Yes answers and then a check against gdtGAPB. The command is sent only if
    ''' no row there lists this controller.
    ''' </summary>
    Private Sub tsmiControlerDelete_Click(sender As Object, e As EventArgs) Handles tsmiControlerDelete.Click
        Dim fn As New frmNotification(NotificationType.question, My.Resources.DeleteController & " " & tvSystem.SelectedNode.Text & "?")
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            Dim fn1 As New frmNotification(NotificationType.question, My.Resources.DeleteControllerWarning & Chr(13) & Chr(10) & My.Resources.DoYouWantToContinue)
            If fn1.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then

                ' Name is a String, and this assignment relies on implicit conversion, so a
                ' non-numeric Name throws here.
                Dim controlerID As Integer = tvSystem.SelectedNode.Name
                ' Each gdtGAPB row stores its controllers as a comma-separated list. Matching is
                ' on whole entries, so "4,12,30" blocks deleting controller 12 but not controller
                ' 1 or 3.
                For Each drG As DataRow In gdtGAPB.Rows
                    Dim myList As List(Of String) = Split(drG("Controlers").ToString, ",").ToList

                    If myList.Contains((controlerID).ToString) Then
                        MsgBox(My.Resources.EWSCantdeleteGAPB & drG("Name").ToString)
                        ' Leaves at the first blocking row, so only that row's name is reported
                        ' and no delete command is sent.
                        Return
                    End If
                Next
                glistMessageForServer.Clear()
                glistMessageForServer.Add(2) 'Staro TCP Komunikacija
                glistMessageForServer.Add(3) 'Delete Domain
                ' BitConverter writes the ID in the machine's byte order, which is little-endian
                ' on x86 and x64, giving the same four bytes as the manual shifts used in the
                ' other handlers.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(controlerID)))
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                    fnError.Show()
                End If
            End If
        End If
    End Sub

#End Region

#Region "Menu Controler"
    ''' <summary>
    ''' Shows the frmFirmwareUpdate default instance, owned by this form; no controller ID is passed
    ''' to it.
    ''' </summary>
    Private Sub tsmiController_Firmware_Uppdate_Click(sender As Object, e As EventArgs) Handles tsmiController_Firmware_Uppdate.Click
        frmFirmwareUpdate.Show(Me)
    End Sub

    ''' <summary>
    ''' Command 7 for the selected controller, in the six-byte layout.
    ''' </summary>
    Private Sub tsmiController_Check_oline_Click(sender As Object, e As EventArgs) Handles tsmiController_Check_online.Click
        Dim controlerID As Integer = CInt(tvSystem.SelectedNode.Name)
        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(7)
        glistMessageForServer.Add(controlerID And &HFF)
        glistMessageForServer.Add((controlerID >> 8) And &HFF)
        glistMessageForServer.Add((controlerID >> 16) And &HFF)
        glistMessageForServer.Add((controlerID >> 24))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub

    ''' <summary>
    ''' Command 8 for the selected controller, in the same six-byte layout.
    ''' </summary>
    Private Sub tsmiController_Read_Settings_Click(sender As Object, e As EventArgs) Handles tsmiController_Read_Settings.Click
        Dim controlerID As Integer = CInt(tvSystem.SelectedNode.Name)
        glistMessageForServer.Clear()
        glistMessageForServer.Add(2)
        glistMessageForServer.Add(8)
        glistMessageForServer.Add(controlerID And &HFF)
        glistMessageForServer.Add((controlerID >> 8) And &HFF)
        glistMessageForServer.Add((controlerID >> 16) And &HFF)
        glistMessageForServer.Add((controlerID >> 24))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Serves both the tree menu and the toolbar menu. The sender's Name decides whether the ID
    ''' comes from the selected node or from ItemClickedRedBr. Errors are swallowed without any
    ''' notification.
    ''' </summary>
    Private Sub tsmiController_ResetAPB_Click(sender As Object, e As EventArgs) Handles tsmiController_ResetAPB.Click, tsmiControlerResetAPBFromToolbar.Click
        Try
            Dim controlerID As Integer
            If CType(sender, ToolStripMenuItem).Name = "tsmiController_ResetAPB" Then
                controlerID = tvSystem.SelectedNode.Name
            Else
                controlerID = ItemClickedRedBr
            End If

            glistMessageForServer.Clear()
            glistMessageForServer.Add(2)
            glistMessageForServer.Add(5) 'RestartAPB
            glistMessageForServer.AddRange(BitConverter.GetBytes(controlerID))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, sends group 224 and command 54 followed by three 4-byte integers: 1, the
    ''' controller ID, then 0, which makes 14 bytes. The information notification on success only
    ''' confirms that the request left this client.
    ''' </summary>
    Private Sub tsmiDeletePendingUpdates_Click(sender As Object, e As EventArgs) Handles tsmiDeletePendingUpdatesController.Click
        Dim fn As New frmNotification(NotificationType.question, tsmiDeletePendingUpdatesController.Text & vbNewLine & My.Resources.q101)
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(224)
            glistMessageForServer.Add(54)
            glistMessageForServer.AddRange(BitConverter.GetBytes(1))
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(0))) 'Not used for this command reader doorID=0
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            Else
                Dim fnInfo As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True)
                fnInfo.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens frmCopyTZandHolidays only when the selected controller is found in gdtControlers. The
    ''' row itself is handed over through rowC before Show, so the form can read it.
    ''' </summary>
    Private Sub tsmiCopySettingsToOtherControllers_Click(sender As Object, e As EventArgs) Handles tsmiCopySettingsToOtherControllers.Click
        Dim dr As DataRow = gdtControlers.Rows.Find(CInt(tvSystem.SelectedNode.Name))

        If Not IsNothing(dr) Then
            Dim fc As New frmCopyTZandHolidays
            fc.rowC = dr
            fc.Show(Me)
        End If
    End Sub
    ''' <summary>
    ''' Chooses the ID by the sender's Name, like the reset handler, but sends nothing itself; the
    ''' ID is passed to frmSetCounter. With no Try block here, an exception from the node lookup is
    ''' not caught in this handler.
    ''' </summary>
    Private Sub tsmiSetCounter_Click(sender As Object, e As EventArgs) Handles tsmiSetCounter.Click, tsmiSetCounterFromToolbar.Click
        Dim controlerID As Integer
        If CType(sender, ToolStripMenuItem).Name = "tsmiSetCounter" Then
            controlerID = tvSystem.SelectedNode.Name
        Else
            controlerID = ItemClickedRedBr
        End If
        Dim fc As New frmSetCounter(controlerID)
        fc.Show(Me)
    End Sub

    ''' <summary>
    ''' Command 134 with the ID chosen by the sender's Name, six bytes in all. Failures are
    ''' swallowed as in the reset handler.
    ''' </summary>
    Private Sub tsmiGetCounter_Click(sender As Object, e As EventArgs) Handles tsmiGetCounter.Click, tsmiGetCounterFromToolbar.Click
        Try
            Dim controlerID As Integer
            If CType(sender, ToolStripMenuItem).Name = "tsmiGetCounter" Then
                controlerID = tvSystem.SelectedNode.Name
            Else
                controlerID = ItemClickedRedBr
            End If

            glistMessageForServer.Clear()
            glistMessageForServer.Add(2) 'Staro TCP Komunikacija
            glistMessageForServer.Add(134) 'GetCounter
            glistMessageForServer.AddRange(BitConverter.GetBytes(controlerID))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            End If

        Catch
        End Try
    End Sub
#End Region

#Region "READER Menu"

    ''' <summary>
    ''' Runs before the reader menu is shown. On Error Resume Next makes a failing line fall through
    ''' to the next one, so the visibility settings below can still run.
    ''' </summary>
    Private Sub cmsReaderItem_Opening(sender As Object, e As CancelEventArgs) Handles cmsReaderItem.Opening
        On Error Resume Next
        Dim node As TreeNodeHardware = CType(tvSystem.SelectedNode, TreeNodeHardware)
        Dim subType As Integer = (node).NodeSubtype
        Dim jelProximity As Boolean = fnIsBiometry(subType)

        ' Each rights block changes only its own items. Items outside the operator's rights keep
        ' whatever visibility they already had.
        If gblnLoginDozvoli(1) Or gblnLoginDozvoli(8) Or gblnLoginDozvoli(11) Or gblnLoginDozvoli(2) Then
            tsmiReader_Online.Visible = jelProximity
        End If
        If gblnLoginDozvoli(1) Then
            tsmiReader_Firmware_Update.Visible = jelProximity
            tsmiReader_Send_Configuration.Visible = jelProximity
        End If
        If gblnLoginDozvoli(1) Or gblnLoginDozvoli(2) Or gblnLoginDozvoli(8) Then
            tsmiReader_Read_Properties.Visible = jelProximity

            ' Calibrate needs a biometric subtype and also a False result from the check on the
            ' node's Tag.
            tsmiCalibrate.Visible = jelProximity And Not fnIsBiometryDigitalPersona(tvSystem.SelectedNode.Tag)
            ' jelProximity is reused from here on: it now holds the fnIsBiometryNOT_FOC result, so
            ' the five items below follow that check rather than fnIsBiometry.
            jelProximity = fnIsBiometryNOT_FOC(subType)
            tsmiMemoryStatus.Visible = jelProximity
            tsmiDeleteAllFingerprints.Visible = jelProximity

            tsmiUploadUsersToReader.Visible = jelProximity
            tsmiDeletePendingUpdatesReader.Visible = jelProximity
            tsmiDeleteExpiredUsersFromReader.Visible = jelProximity
        End If
    End Sub
    ''' <summary>
    ''' Shows the frmReader default instance owned by this form; the selected reader is not passed
    ''' to it here.
    ''' </summary>
    Private Sub tsmiReaderItemProperties_Click(sender As Object, e As EventArgs) Handles tsmiReaderItemProperties.Click
        frmReader.Show(Me)
    End Sub
    ''' <summary>
    ''' Reader commands use group 4 followed by the reader ID from the node Name, six bytes in all.
    ''' </summary>
    Private Sub tsmiReader_Online_Click(sender As Object, e As EventArgs) Handles tsmiReader_Online.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(7) 'READER STATUS 	FW & HW version, free memory,..
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the same firmware form as the controller menu.
    ''' </summary>
    Private Sub tsmiReader_Firmware_Update_Click(sender As Object, e As EventArgs) Handles tsmiReader_Firmware_Update.Click
        frmFirmwareUpdate.Show(Me)
    End Sub
    Private Sub tsmiReader_Read_Properties_Click(sender As Object, e As EventArgs) Handles tsmiReader_Read_Properties.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(8) ' Read Configuration for reader in tree
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Command 4 within group 4. rd_ID is filled from the Name string by implicit conversion, so a
    ''' non-numeric Name throws before anything is sent.
    ''' </summary>
    Private Sub tsmiReader_Send_Configuration_Click(sender As Object, e As EventArgs) Handles tsmiReader_Send_Configuration.Click
        Dim rd_ID As Integer
        rd_ID = tvSystem.SelectedNode.Name
        glistMessageForServer.Clear()
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(4) 'WRITE CONFIGURATION PARAMETERS
        glistMessageForServer.AddRange(BitConverter.GetBytes(rd_ID))

        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Command 18 for the selected reader, in the six-byte reader layout.
    ''' </summary>
    Private Sub tsmiCalibrate_Click(sender As Object, e As EventArgs) Handles tsmiCalibrate.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(18)   '--g Calibration
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, an error on any line is skipped and execution carries on
    ''' with the next line, including the send.
    ''' </summary>
    Private Sub tsmiMemoryStatus_Click(sender As Object, e As EventArgs) Handles tsmiMemoryStatus.Click
        On Error Resume Next
        glistMessageForServer.Clear()
        glistMessageForServer.Add(4)
        glistMessageForServer.Add(49)   '--g Read Number of templates and total aviable space on reader 
        glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))

        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub


    ''' <summary>
    ''' After confirmation, sends command 50 for the reader. On success the notice says only that
    ''' the request was sent, not that the reader has finished.
    ''' </summary>
    Private Sub tsmiDeleteAllFingerprints_Click(sender As Object, e As EventArgs) Handles tsmiDeleteAllFingerprints.Click
        Dim fn As New frmNotification(NotificationType.question, tsmiDeleteAllFingerprints.Text & Chr(13) & Chr(10) & My.Resources.q101)
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(4)
            glistMessageForServer.Add(50)
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            ' DeleteAllOnReader
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            Else
                Dim fnInfo As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True)
                fnInfo.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same confirm, send and notify pattern as tsmiDeleteAllFingerprints_Click, with command 52.
    ''' </summary>
    Private Sub tsmiUploadUsersToReader_Click(sender As Object, e As EventArgs) Handles tsmiUploadUsersToReader.Click
        Dim fn As New frmNotification(NotificationType.question, tsmiUploadUsersToReader.Text & Chr(13) & Chr(10) & My.Resources.q101)
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(4)
            glistMessageForServer.Add(52) '--t Users
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            Else
                Dim fnInfo As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True)
                fnInfo.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same group 224 and command 54 as the controller version, but the three integers are 0, 1 and
    ''' the reader ID, so the ID comes last instead of second.
    ''' </summary>
    Private Sub tsmiDeletePendingUpdatesReader_Click(sender As Object, e As EventArgs) Handles tsmiDeletePendingUpdatesReader.Click
        Dim fn As New frmNotification(NotificationType.question, tsmiDeletePendingUpdatesReader.Text & vbNewLine & My.Resources.q101)
        If fn.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(224)
            glistMessageForServer.Add(54)
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(0))) 'Not used for this command Controller parentID=0 
            glistMessageForServer.AddRange(BitConverter.GetBytes(1)) 'Delete Pending Updates for Parent Reader 
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
            Else
                Dim fnInfo As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True)
                fnInfo.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Delegates to subDeleteExpiredUsersFromReader, passing the reader ID parsed from the node
    ''' Name.
    ''' </summary>
    Private Sub DeleteExpiredUsersFromReaderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiDeleteExpiredUsersFromReader.Click
        subDeleteExpiredUsersFromReader(CInt(tvSystem.SelectedNode.Name))
    End Sub

#End Region

#Region "DOOR menu"
    ''' <summary>
    ''' Sets the open, lock and unlock items together from one condition. Any exception, such as no
    ''' selected node, leaves their visibility as it was.
    ''' </summary>
    Private Sub cmsDoorItem_Opening(sender As Object, e As CancelEventArgs) Handles cmsDoorItem.Opening
        Try
            Dim drG As Integer = CInt(tvSystem.SelectedNode.Name)
            ' noControl is True when the operator's rights give the door commands and the door is
            ' absent from glistNoControlDoors, that is, when the door can be opened, locked and unlocked.
            Dim noControl As Boolean = blnDoorOpenLockUnlock AndAlso glistNoControlDoors.Contains(drG) = False 'Ima kontrola pance 
            tsmiDoorItemOpen.Visible = noControl
            tsmiDoorItemLock.Visible = noControl
            tsmiDoorItemUnlock.Visible = noControl
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toolbar copy of cmsDoorItem_Opening: it checks ItemClickedRedBr instead of the tree
    ''' selection, with the same rights flag.
    ''' </summary>
    Private Sub cmsDoorFromToolstrip_Opening(sender As Object, e As CancelEventArgs) Handles cmsDoorFromToolstrip.Opening
        Try
            Dim noControl As Boolean = blnDoorOpenLockUnlock AndAlso glistNoControlDoors.Contains(ItemClickedRedBr) = False 'Ima kontrola pance 
            tsmiDoorOpenFromToolstrip.Visible = noControl
            tsmiDoorLockFromToolstrip.Visible = noControl
            tsmiDoorUnlockFromToolstrip.Visible = noControl
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows the frmDoor default instance owned by this form.
    ''' </summary>
    Private Sub tsmiDoorItemProperties_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemProperties.Click
        frmDoor.Show(Me)
    End Sub
    ''' <summary>
    ''' Door commands use group 3 with command 12. The four ID bytes come from the tree node or from
    ''' ItemClickedRedBr, depending on which menu item raised the click.
    ''' </summary>
    Private Sub tmsiDoorItemOpen_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemOpen.Click, tsmiDoorOpenFromToolstrip.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(3)
        glistMessageForServer.Add(12) 'Otvaranje vrata
        If CType(sender, ToolStripMenuItem).Name = "tsmiDoorItemOpen" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
            fnError.Show()
        End If
    End Sub


#End Region


End Class
