' Handles the context menus of the system tree and their toolbar counterparts for doors, free
' outputs, sites, areas, maps, GAPB items and video systems. Command handlers clear the shared
' glistMessageForServer, append an object type, a command and a four-byte integer id, then call
' frmKomunikacija.fnSendCommandToServer. When that call returns False, they show a disconnection
' notification. The id comes from the selected tvSystem node's Name when the tree item raised the
' event, or from ItemClickedRedBr when the toolbar item did, so one handler serves both menus. Add
' and property handlers open editor forms owned by this form, marking a new record with id 0 or
' with gblnNew, and delete handlers check dependent rows and ask for confirmation before sending.
Option Explicit On
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO.Ports
Imports Syncfusion.Gauge.Windows
Imports Syncfusion.Windows.Forms

Partial Public Class frmMain
    Inherits Form

#Region "Toolbar events"

    ''' <summary>
    ''' Sends a temporary door block. The message is the Door type, then BlockDoorTemp, then the
    ''' door id as four bytes from BitConverter.GetBytes in machine byte order; for example, id 258
    ''' becomes 2, 1, 0, 0 on a little-endian machine.
    ''' </summary>
    Private Sub tsmiDoorItemLock_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemLock.Click, tsmiDoorLockFromToolstrip.Click

        ' glistMessageForServer is shared by every command handler. It must be cleared first, or
        ' bytes left from the previous command would be sent ahead of this one.
        glistMessageForServer.Clear()

        glistMessageForServer.Add(TCPTreeViewImageType.Door)
        glistMessageForServer.Add(ControlKomande.BlockDoorTemp)
        ' Comparing the sender's Name picks the id source. Renaming the tree item without updating
        ' this string would send ItemClickedRedBr instead of the selected node's id. CType throws
        ' if the sender is not a ToolStripMenuItem.
        If CType(sender, ToolStripMenuItem).Name = "tsmiDoorItemLock" Then
            ' The node's Name holds the numeric id. CInt throws on a non-numeric Name, and with no
            ' Try block here the exception leaves the handler before anything is sent.
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        ' fnSendCommandToServer sends the message built above. On False, a non-modal error
        ' notification is shown and the command is not retried.
        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as the lock handler, with UnblockDoorTemp as the command.
    ''' </summary>
    Private Sub tsmiDoorItemUnlock_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemUnlock.Click, tsmiDoorUnlockFromToolstrip.Click
        glistMessageForServer.Clear()

        glistMessageForServer.Add(TCPTreeViewImageType.Door)
        glistMessageForServer.Add(ControlKomande.UnblockDoorTemp)
        If CType(sender, ToolStripMenuItem).Name = "tsmiDoorItemUnlock" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shows the frmFI instance owned by this form; no id is passed.
    ''' </summary>
    Private Sub tsmiFreeInputProperties_Click(sender As Object, e As EventArgs) Handles tsmiFreeInputProperties.Click
        frmFI.Show(Me)
    End Sub

    Private Sub cmsFreeOutput_Opening(sender As Object, e As CancelEventArgs) Handles cmsFreeOutput.Opening
        ' blnHide is True when the operator's rights give the output commands and the output is not
        ' in glistNoControlOutpus: the control items are shown or hidden on every opening.
        Dim blnHide = blnOutputEnableDisableActivate AndAlso Not glistNoControlOutpus.Contains(CInt(tvSystem.SelectedNode.Name))
        tsmiFreeOutputActivate.Visible = blnHide
        tsmiFreeOutputDisable.Visible = blnHide
        tsmiFreeOutputEnable.Visible = blnHide
        tsmiOutputON.Visible = blnHide
        tsmiOutputOFF.Visible = blnHide
    End Sub

    Private Sub cmsOutputFromToolbar_Opening(sender As Object, e As CancelEventArgs) Handles cmsOutputFromToolbar.Opening
        ' Toolbar counterpart of cmsFreeOutput_Opening. It applies the same visibility rule but
        ' checks ItemClickedRedBr against glistNoControlOutpus instead of the selected node.
        Dim blnHide = blnOutputEnableDisableActivate AndAlso Not glistNoControlOutpus.Contains(ItemClickedRedBr)
        tsmiOutputActivateFromToolbar.Visible = blnHide
        tsmiOutputDisableFromToolbar.Visible = blnHide
        tsmiOutputEnableFromToolbar.Visible = blnHide
        tsmiOutputOFFFromToolbar.Visible = blnHide
        tsmiOutputONFromToolbar.Visible = blnHide
    End Sub

    Private Sub tsmiFreeOutputProperties_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputProperties.Click
        frmFO.Show(Me)
    End Sub

    ''' <summary>
    ''' Sends the Output type, then FreeOutputKomande.Enable, then the four-byte output id.
    ''' Exceptions are not caught in this handler.
    ''' </summary>
    Private Sub tsmiFreeOutputEnable_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputEnable.Click, tsmiOutputEnableFromToolbar.Click

        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Output)
        glistMessageForServer.Add(FreeOutputKomande.Enable)
        If CType(sender, ToolStripMenuItem).Name = "tsmiFreeOutputEnable" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Sends the Disable command with the same layout and id routing as the Enable handler.
    ''' </summary>
    Private Sub tsmiFreeOutputDisable_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputDisable.Click, tsmiOutputDisableFromToolbar.Click

        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Output)
        glistMessageForServer.Add(FreeOutputKomande.Disable)
        If CType(sender, ToolStripMenuItem).Name = "tsmiFreeOutputDisable" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If
        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Sends FreeOutputKomande.Activate. Unlike Enable and Disable, failures while building or
    ''' sending are caught and logged.
    ''' </summary>
    Private Sub tsmiFreeOutputActivate_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputActivate.Click, tsmiOutputActivateFromToolbar.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.Output)
            glistMessageForServer.Add(FreeOutputKomande.Activate)
            If CType(sender, ToolStripMenuItem).Name = "tsmiFreeOutputActivate" Then
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            Else
                glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
            End If

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                tfrm.Show()
            End If
        Catch ex As Exception
            ' Records the exception message under this handler's name, taken from
            ' GetCurrentMethod, together with the Exception icon from ilIkoni converted by
            ' fnImageToBytesPNG. The operator sees no dialog.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sends FreeOutputKomande.SetOn. The Opening handlers hide this item whenever they hide the
    ''' other output commands.
    ''' </summary>
    Private Sub tsmiOutputON_Click(sender As Object, e As EventArgs) Handles tsmiOutputON.Click, tsmiOutputONFromToolbar.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.Output)
            glistMessageForServer.Add(FreeOutputKomande.SetOn)
            If CType(sender, ToolStripMenuItem).Name = "tsmiOutputON" Then
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            Else
                glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
            End If

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                tfrm.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

    ''' <summary>
    ''' Sends FreeOutputKomande.SetOff, with the same id routing and error logging as the SetOn
    ''' handler.
    ''' </summary>
    Private Sub tsmiOutputOFF_Click(sender As Object, e As EventArgs) Handles tsmiOutputOFF.Click, tsmiOutputOFFFromToolbar.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.Output)
            glistMessageForServer.Add(FreeOutputKomande.SetOff)
            If CType(sender, ToolStripMenuItem).Name = "tsmiOutputOFF" Then
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            Else
                glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
            End If

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                tfrm.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub tsmiSiteAddSite_Click(sender As Object, e As EventArgs) Handles tsmiSiteAddSite.Click
        ' Id 0 makes frmSite create a new site; the selected node's Text is passed along with it.
        Dim tfrmAddSite = New frmSite(0, tvSystem.SelectedNode.Text)
        tfrmAddSite.Show(Me)
    End Sub

    Private Sub cmsSite_Opening(sender As Object, e As CancelEventArgs) Handles cmsSite.Opening
        ' Delete is disabled only for the site whose node Name is "1", so that site cannot be
        ' removed from this menu.
        tsmiSiteDelete.Enabled = tvSystem.SelectedNode.Name <> "1"
    End Sub

    Private Sub tsmiSiteProperties_Click(sender As Object, e As EventArgs) Handles tsmiSiteProperties.Click
        ' Opens frmSite for an existing site, keyed by the node's numeric Name.
        Dim tfrmSite = New frmSite(CInt(tvSystem.SelectedNode.Name), tvSystem.SelectedNode.Text)
        tfrmSite.Show(Me)
    End Sub

    Private Sub tsmiSiteAddArea_Click(sender As Object, e As EventArgs) Handles tsmiSiteAddArea.Click
        ' gblnNew must be set before frmArea is shown, so the form creates an area rather than
        ' editing the selected one.
        gblnNew = True

        frmArea.Show(Me)
    End Sub

    Private Sub tsmiSiteDelete_Click(sender As Object, e As EventArgs) Handles tsmiSiteDelete.Click
        ' With On Error Resume Next, a failing statement is skipped and execution continues at the
        ' next one, so no error reaches the operator.
        On Error Resume Next
        ' GetNodeCount(False) counts direct children only. A site that still has child nodes is
        ' left alone, and no message is shown.
        If tvSystem.SelectedNode.GetNodeCount(False) = 0 Then
            ' The filter is built from the node Name, for example "Site = 7". Any controller row
            ' still assigned to the site blocks deletion with an error notification.
            If gdtControlers.Select("Site = " & tvSystem.SelectedNode.Name).Count > 0 Then
                Dim tfrm1 As New frmNotification(NotificationType.error, My.Resources.CanNotDeleteSite, NotificationDialogType.OK, False, Nothing)
                tfrm1.Show()
            Else
                Dim tfrm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)

                ' ShowDialog makes the confirmation modal, so nothing is sent unless the operator
                ' answers Yes.
                If tfrm.ShowDialog() = DialogResult.Yes Then


                    Dim tint = CInt(tvSystem.SelectedNode.Name)

                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(TCPTreeViewImageType.Site)
                    glistMessageForServer.Add(SiteKomande.Remove)
                    ' The id is written low byte first by hand, the order BitConverter.GetBytes
                    ' gives on a little-endian machine. For 258, 258 And &HFF is 2 and 258 >> 8 is
                    ' 1, and the upper two bytes are 0; the shift is evaluated before And.
                    glistMessageForServer.Add(CByte(tint And &HFF))
                    glistMessageForServer.Add(CByte(tint >> 8 And &HFF))
                    glistMessageForServer.Add(CByte(tint >> 16 And &HFF))
                    glistMessageForServer.Add(CByte(tint >> 24))

                    If Not frmKomunikacija.fnSendCommandToServer Then
                        Dim tfrm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        tfrm2.Show()
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Raises the site fire alarm with SiteKomande.RiseFire, with no confirmation before sending.
    ''' </summary>
    Private Sub RiseFireAlarmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiRiseSiteFire.Click, tsmiSiteRiseFireFromToolbar.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Site)
        glistMessageForServer.Add(SiteKomande.RiseFire)
        If CType(sender, ToolStripMenuItem).Name = "tsmiRiseSiteFire" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm2.Show()
        End If
    End Sub

    ''' <summary>
    ''' Resets the site fire alarm with SiteKomande.ResetFire, using the same id routing as
    ''' RiseFire.
    ''' </summary>
    Private Sub ResetFireAlarmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiResetSiteFire.Click, tsmiSiteResetFireFromToolbar.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Site)
        glistMessageForServer.Add(SiteKomande.ResetFire)
        If CType(sender, ToolStripMenuItem).Name = "tsmiResetSiteFire" Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
        End If

        If Not frmKomunikacija.fnSendCommandToServer Then
            Dim tfrm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            tfrm2.Show()
        End If
    End Sub

    Private Sub MusterReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiMuster.Click, tsmiSiteMusterReportFromToolbar.Click
        Try
            Dim tint As Integer
            ' The tree item supplies the selected node's id; the toolbar item supplies
            ' ItemClickedRedBr.
            If CType(sender, ToolStripMenuItem).Name = "tsmiMuster" Then
                tint = CInt(tvSystem.SelectedNode.Name)
            Else
                tint = ItemClickedRedBr
            End If


            ' Rows.Find looks the id up by gdtSites' primary key and returns Nothing when no row
            ' matches. The resulting exception is swallowed by the empty Catch, so no dialog opens
            ' and no message appears.
            Dim tfrmMusterReports = New frmMusterReportDialog(gdtSites.Rows.Find(tint).Item("Name").ToString, tint)
            tfrmMusterReports.Show(Me)

        Catch

        End Try
    End Sub

    Private Sub cmsArea_Opening(sender As Object, e As CancelEventArgs) Handles cmsArea.Opening
        ' Only areas with an id greater than 2 can be deleted, so areas 1 and 2 keep Delete
        ' disabled. CInt throws if the node Name is not numeric.
        tsmiAreaDelete.Enabled = CInt(tvSystem.SelectedNode.Name) > 2
    End Sub

    Private Sub tsmiAreaProperties_Click(sender As Object, e As EventArgs) Handles tsmiAreaProperties.Click
        ' Clearing gblnNew makes frmArea edit the selected area instead of creating one.
        gblnNew = False

        frmArea.Show(Me)
    End Sub

    Private Sub tsmiAreaDelete_Click(sender As Object, e As EventArgs) Handles tsmiAreaDelete.Click
        On Error Resume Next
        Dim tint As Integer = CInt(tvSystem.SelectedNode.Name)
        ' An area that any reader uses as its entry or exit area cannot be deleted. For id 5 the
        ' filter is "AreaEnter = 5 Or AreaExit = 5".
        If gdtReaders.Select("AreaEnter = " & tint.ToString & " Or AreaExit = " & tint.ToString).Count > 0 Then
            Dim tfrm As New frmNotification(NotificationType.error, My.Resources.CanNotDeleteArea, NotificationDialogType.OK, False, Nothing)
            tfrm.Show()
        Else


            Dim tfrm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)

            If tfrm.ShowDialog() = DialogResult.Yes Then

                ' The message is the Area type, then AreaKomande.Remove, then the id as four
                ' low-byte-first bytes, as in site deletion.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(TCPTreeViewImageType.Area)
                glistMessageForServer.Add(AreaKomande.Remove)
                glistMessageForServer.Add(CByte(tint And &HFF))
                glistMessageForServer.Add(CByte(tint >> 8 And &HFF))
                glistMessageForServer.Add(CByte(tint >> 16 And &HFF))
                glistMessageForServer.Add(CByte(tint >> 24))


                If Not frmKomunikacija.fnSendCommandToServer Then
                    Dim tfrm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    tfrm2.Show()
                End If
            End If

        End If

    End Sub

    Private Sub tsmiAddMap_Click(sender As Object, e As EventArgs) Handles tsmiAddMap.Click
        ' tvSystem is disabled before frmMapSetup opens, which blocks further tree selection;
        ' nothing in these handlers enables it again. Id 0 together with gblnNew set to True marks
        ' a new map.
        tvSystem.Enabled = False
        gblnNew = True
        Dim tfrmMapSetup = New frmMapSetup(0)
        tfrmMapSetup.Show(Me)
    End Sub

    ''' <summary>
    ''' Reuses an owned frmMap already open for the same id instead of creating a second one, so
    ''' each map id has at most one owned window.
    ''' </summary>
    Private Sub tsmiShowMap_Click(sender As Object, e As EventArgs) Handles tsmiShowMap.Click, tsmiMapShowFromToolstrip.Click

        Try
            Dim tint As Integer
            If CType(sender, ToolStripMenuItem).Name = "tsmiShowMap" Then
                tint = CInt(tvSystem.SelectedNode.Name)
            Else
                tint = ItemClickedRedBr
            End If
            For Each tfrmMapTemp As frmMap In OwnedForms.OfType(Of frmMap)
                ' Each map window's Tag holds its id, compared as strings; for example, Tag "12"
                ' matches id 12.
                If tfrmMapTemp.Tag.ToString = tint.ToString Then
                    ' A minimized window is restored to the state saved in its wsWindowState
                    ' before it is brought to the front.
                    If tfrmMapTemp.WindowState = FormWindowState.Minimized Then tfrmMapTemp.WindowState = tfrmMapTemp.wsWindowState
                    tfrmMapTemp.BringToFront()
                    Exit Sub
                End If
            Next
            ' Reached only when no owned frmMap matched. Any exception in the lookup or the
            ' creation is swallowed by the empty Catch.
            Dim tfrmMap = New frmMap(tint)

            tfrmMap.Show(Me)

        Catch

        End Try


    End Sub

    Private Sub tsmiMapProperties_Click(sender As Object, e As EventArgs) Handles tsmiMapProperties.Click
        tvSystem.Enabled = False
        gblnNew = False
        ' Opens frmMapSetup for the selected map with gblnNew set to False, disabling tvSystem
        ' just as adding does.
        Dim tfrmMapSetup = New frmMapSetup(CInt(tvSystem.SelectedNode.Name))
        tfrmMapSetup.Show(Me)
    End Sub

    Private Sub tsmiDeleteMap_Click(sender As Object, e As EventArgs) Handles tsmiDeleteMap.Click
        Dim tint = CInt(tvSystem.SelectedNode.Name)

        Dim tfrm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
        If tfrm.ShowDialog() = DialogResult.Yes Then
            ' Confirmation comes first. MapKomande.Remove is then sent only if gdtMaps has a row
            ' with this primary key; an unknown id sends nothing and shows no message.
            If gdtMaps.Rows.Find(tint) IsNot Nothing Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(TCPTreeViewImageType.Map)
                glistMessageForServer.Add(MapKomande.Remove)
                glistMessageForServer.AddRange(BitConverter.GetBytes(tint))

                If Not frmKomunikacija.fnSendCommandToServer Then
                    Dim tfrm1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    tfrm1.Show()
                End If
            End If
        End If
    End Sub

#Region "GAPB"
    Private Sub tsmiAddGAPB_Click(sender As Object, e As EventArgs) Handles tsmiAddGAPB.Click
        ' Id 0 makes frmGAPB create a new item; the properties handler passes the selected node's
        ' id instead.
        Dim tfrm As New frmGAPB(0)
        tfrm.Show(Me)
    End Sub

    Private Sub tsmiGAPBProperties_Click(sender As Object, e As EventArgs) Handles tsmiGAPBProperties.Click
        Dim tfrm As New frmGAPB(CInt(tvSystem.SelectedNode.Name))
        tfrm.Show(Me)
    End Sub

    Private Sub tsmiGAPBDelete_Click(sender As Object, e As EventArgs) Handles tsmiGAPBDelete.Click
        Try
            Dim tfrm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)

            If tfrm.ShowDialog = DialogResult.Yes Then
                ' Delete exists only on the tree menu, so the id always comes from the selected
                ' node and is read only after the operator answers Yes.
                Dim tint As Integer = CInt(tvSystem.SelectedNode.Name)

                glistMessageForServer.Clear()
                glistMessageForServer.Add(TCPTreeViewImageType.GAPB)
                glistMessageForServer.Add(GAPBKomande.Remove)
                glistMessageForServer.AddRange(BitConverter.GetBytes(tint))

                If Not frmKomunikacija.fnSendCommandToServer Then
                    Dim tfrm1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    tfrm1.Show()
                End If
            End If

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enables a GAPB item immediately, with no confirmation, choosing the id by sender name like
    ''' the other dual-menu handlers.
    ''' </summary>
    Private Sub tsmiEnableGAPB_Click(sender As Object, e As EventArgs) Handles tsmiEnableGAPB.Click, tsmiGAPBEnableFromToolstrip.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.GAPB)
            glistMessageForServer.Add(GAPBKomande.Enable)
            If CType(sender, ToolStripMenuItem).Name = "tsmiEnableGAPB" Then
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            Else
                glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
            End If

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                tfrm.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sends GAPBKomande.Disable, with the same routing and error logging as Enable.
    ''' </summary>
    Private Sub tsmiDisableGAPB_Click(sender As Object, e As EventArgs) Handles tsmiDisableGAPB.Click, tsmiGAPBDisableFromToolstrip.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(TCPTreeViewImageType.GAPB)
            glistMessageForServer.Add(GAPBKomande.Disable)
            If CType(sender, ToolStripMenuItem).Name = "tsmiDisableGAPB" Then
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tvSystem.SelectedNode.Name)))
            Else
                glistMessageForServer.AddRange(BitConverter.GetBytes(ItemClickedRedBr))
            End If

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim tfrm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                tfrm.Show()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub tsmiResetGAPB_Click(sender As Object, e As EventArgs) Handles tsmiResetGAPB.Click, tsmiGAPBResetFromToolstrip.Click
        Try
            Dim tfrm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
            ' Resetting a GAPB alarm needs confirmation. The id is resolved only after Yes, so
            ' cancelling reads neither the tree nor ItemClickedRedBr.
            If tfrm.ShowDialog = DialogResult.Yes Then
                Dim tint As Integer
                If CType(sender, ToolStripMenuItem).Name = "tsmiResetGAPB" Then
                    tint = CInt(tvSystem.SelectedNode.Name)
                Else
                    tint = ItemClickedRedBr
                End If
                glistMessageForServer.Clear()
                glistMessageForServer.Add(TCPTreeViewImageType.GAPB)
                glistMessageForServer.Add(GAPBKomande.ResetAlarm)
                glistMessageForServer.AddRange(BitConverter.GetBytes(tint))

                If Not frmKomunikacija.fnSendCommandToServer Then
                    Dim tfrm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    tfrm2.Show()
                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, String.Empty, String.Empty, LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

#End Region

#Region "VideoSystem"
    Private Sub tsmiAddVideoSystem_Click(sender As Object, e As EventArgs) Handles tsmiAddVideoSystem.Click

        ' Id 0 makes frmVideoSystem add a new video system.
        Dim tfrm As New frmVideoSystem(0)
        tfrm.Show(Me)
    End Sub

    Private Sub tsmiVideoSystemProperties_Click(sender As Object, e As EventArgs) Handles tsmiVideoSystemProperties.Click
        ' Opens frmVideoSystem for the selected node's id; CInt throws if the Name is not numeric.
        Dim tfrm As New frmVideoSystem(CInt(tvSystem.SelectedNode.Name))
        tfrm.Show(Me)
    End Sub
#End Region

#End Region


End Class
