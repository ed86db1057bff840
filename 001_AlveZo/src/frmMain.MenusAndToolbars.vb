' Handles the main window's menus, toolbars and hardware tree for a client that sends byte
' commands to a server. Each server command clears the shared list glistMessageForServer, appends
' a two-byte command code and sometimes a four-byte integer, then calls
' frmKomunikacija.fnSendCommandToServer, whose False result mostly shows a disconnected notice.
' Hardware nodes dragged from tvSystem travel as an ItemDraged value to the side toolbars, become
' ToolStripButtonHardware buttons kept in listToolstripButtonsHardware, and are saved by
' subSaveToolbars on every add or removal. Other handlers open forms, toggle split panels, switch
' the UI language, and connect or disconnect.
Imports System.IO
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Linq

Partial Public Class frmMain
    Inherits Form


''' <summary>
''' Not wired by a Handles clause here. After a Yes answer it asks the server to run the scenario
''' whose number sits in the menu item's Tag. It returns early, before any question, when MouseMoved
''' is set and the release point lies inside the item's content rectangle.
''' </summary>
Public Sub tsmiRunScenario_MouseUp(sender As Object, e As MouseEventArgs)

    If MouseMoved AndAlso CType(sender, ToolStripMenuItem).ContentRectangle.Contains(e.Location) Then Return


    Try

        Dim tsmiSender As ToolStripMenuItem = sender

        ' ShowDialog blocks until the user answers, so nothing is sent unless Yes is chosen.
        Dim msgNotification As New frmNotification(NotificationType.question, My.Resources.RunScenarioQuestion & " " & tsmiSender.Text, NotificationDialogType.Yes_No, False, Nothing)

            If msgNotification.ShowDialog = Windows.Forms.DialogResult.Yes Then

                ' The list is shared by every command sender in this file, so it is cleared first;
                ' otherwise bytes left from an earlier command would go out in front of this one.
                glistMessageForServer.Clear()
                Call glistMessageForServer.Add(56)
                Call glistMessageForServer.Add(130)
                ' The Tag is converted with CInt and BitConverter gives four bytes in machine
                ' order. For example, Tag "7" on a little-endian machine makes the message 56,
                ' 130, 7, 0, 0, 0. A Tag that is not numeric throws, and the empty Catch drops the
                ' click silently.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(tsmiSender.Tag)))


                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim msgFrmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    msgFrmNotification.Show()
                End If

            End If

    Catch
    End Try
    End Sub


    ''' <summary>
    ''' Sends a two-byte command whose second byte depends on the item's current caption. The
    ''' caption is not changed in this handler.
    ''' </summary>
    Private Sub tsmiHardwareCommunication_Click(sender As Object, e As EventArgs) Handles tsmiHardwareCommunication.Click
        glistMessageForServer.Clear()
        glistMessageForServer.Add(253)
        ' Only an exact match with the START resource string picks 85. Any other caption,
        ' including one in another language, picks 86.
        If tsmiHardwareCommunication.Text = My.Resources.HardwareCommunicationSTART Then
            glistMessageForServer.Add(85)
        Else
            glistMessageForServer.Add(86)
        End If
        If frmKomunikacija.fnSendCommandToServer() Then
            ' On success an information notice with no buttons is shown. On failure an OK error
            ' notice is shown instead.
            Dim msgFrmNotification As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
            msgFrmNotification.Show()
        Else
            Dim msgFrmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            msgFrmNotification.Show()
        End If
        End Sub

    Private Sub tsmiPrintCards_Click(sender As Object, e As EventArgs) Handles tsmiPrintCards.Click
        Dim frm As New frmCardPrint
        frm.Show(Me)
    End Sub

    Private Sub tsmiCardDesign_Click(sender As Object, e As EventArgs) Handles tsmiCardDesign.Click
        Try
            ' Starts an executable expected in the application's own folder. A missing file or a
            ' failed start is not shown to the user; it goes to the event table through
            ' subAddEventToTable.
            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "Card designer.exe"))
        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all eleven language items. Each item carries its language number in Tag, and
    ''' choosing the language already in use returns at once without saving or deleting anything.
    ''' </summary>
    Private Sub tsmiEnglish_Click(sender As Object, e As EventArgs) Handles tsmiEnglish.Click, tsmiAlbanian.Click, tsmiSpanish.Click,
                                                                           tsmiItalian.Click, tsmiPortugal.Click, tsmiFrench.Click,
                                                                           tsmiGerman.Click, tsmiDuch.Click, tsmiCeski.Click,
                                                                           tsmiPolski.Click, tsmiMakedonski.Click
        ' With Resume Next, any failing step, such as a locked cache file, is skipped and the rest
        ' still runs, so the restart notice always appears.
        On Error Resume Next
        Dim tsmiSender As ToolStripMenuItem = sender
        If gstrLanguageNumber = tsmiSender.Tag.ToString Then Return
        ' The number is kept as a string. tsmiContents_Click later uses it to build the help file
        ' name.
        gstrLanguageNumber = tsmiSender.Tag.ToString


        tsmiLanguage.Text = tsmiSender.Text
        tsmiLanguage.Image = tsmiSender.Image

        ' Runs after gstrLanguageNumber has changed, so the ini update sees the new value.
        subUpdateIniFile()
        ' The numeric Tag indexes gstrLanguage; for example, Tag "3" selects gstrLanguage(3).
        ' ChangeUICulture affects resources read from now on, while captions already on screen
        ' keep their text, hence the restart request below.
        My.Application.ChangeUICulture(gstrLanguage(CInt(tsmiSender.Tag)))

        ' Every subfolder of Servers is visited, and the two .tla files named after ClientRequest
        ' members are removed whenever the language changes. Enum ToString gives the member name,
        ' so the files are GetUserEvents.tla and Addevent.tla.
        Dim PathSevers As String = My.Application.Info.DirectoryPath & "\Servers"
        If IO.Directory.Exists(PathSevers) Then

            Dim arrServers As String()
            arrServers = IO.Directory.GetDirectories(PathSevers)

            Dim strMainPath As String
            For Each path In arrServers
                strMainPath = path & "\" & ClientRequest.GetUserEvents.ToString() & ".tla"
                If IO.File.Exists(strMainPath) Then File.Delete(strMainPath)

                strMainPath = path & "\" & ClientRequest.Addevent.ToString & ".tla"
                If IO.File.Exists(strMainPath) Then File.Delete(strMainPath)
            Next

        End If


        Dim msgNotification As New frmNotification(NotificationType.information, My.Resources.PlsRestartApplication, NotificationDialogType.OK, False, Nothing)
        msgNotification.Show()
        End Sub


    Private Sub tsmiContents_Click(sender As Object, e As EventArgs) Handles tsmiContents.Click
        Try
            ' If no help file exists for the current language, the client falls back to MELNEZO1.chm.
            ' Errors from ShowHelp are logged.
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\Help\MELNEZO" & gstrLanguageNumber & ".chm") Then
                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Help\MELNEZO" & gstrLanguageNumber & ".chm")
            Else
                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Help\MELNEZO1.chm")
            End If
        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub tsmiAboutMELNEZO_Click(sender As Object, e As EventArgs) Handles tsmiAboutMELNEZO.Click
        frmAbout.Show(Me)
    End Sub


    ''' <summary>
    ''' Opened modally, so the main window waits until the update form closes.
    ''' </summary>
    Private Sub BtnCheckUpdates_Click(sender As Object, e As EventArgs) Handles BtnCheckUpdates.Click
        Dim frmUpdate As frmUpdate = New frmUpdate()
        frmUpdate.ShowDialog()
    End Sub

    ''' <summary>
    ''' A confirmed disconnect stops any sound played through My.Computer.Audio and sets
    ''' gblnDisconnect. It then swaps the enabled state of the connect and disconnect items. No
    ''' connection call is made in this handler itself.
    ''' </summary>
    Friend Sub tsmiDisconnect_Click(sender As Object, e As EventArgs) Handles tsmiDisconnect.Click
        Dim msgNotification As New frmNotification(NotificationType.question, My.Resources.DisconectFromServer, NotificationDialogType.Yes_No, False, Nothing)
        If msgNotification.ShowDialog = Windows.Forms.DialogResult.Yes Then
            My.Computer.Audio.Stop()
            gblnDisconnect = True
            tsmiConnectToServer.Enabled = True
            Me.tsmiDisconnect.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Both menu items are switched first so that a second connect cannot start during this
    ''' attempt. Full success leaves through Exit Sub. Every failure path falls through to
    ''' subDisconnect, which restores the two items.
    ''' </summary>
    Private Sub tsmiConnectToServer_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsmiConnectToServer.DropDownItemClicked
        tsmiConnectToServer.Enabled = False
        Me.tsmiDisconnect.Enabled = True
        ' The clicked item's text is the server name. If its parameters cannot be read, no loading
        ' form is created and control goes straight to the disconnect steps.
        If fnReadServerParameters(e.ClickedItem.Text) Then
            frmMainLoading = New frmLoading()
            frmMainLoading.Show(Me)

            ' Cleared before connecting, since the disconnect handler sets it to True.
            gblnDisconnect = False
            If frmKomunikacija.fnConnect() = True Then
                System.GC.Collect()

                glistMessageForServer.Clear()
                ' The first message after connecting is a two-byte command with no payload. Only
                ' if it is sent are the client view and the password check reached.
                Call glistMessageForServer.Add(20)
                Call glistMessageForServer.Add(84)
                If frmKomunikacija.fnSendCommandToServer Then

                    subDisplayClient()

                    ' The loading form is closed by enabling its timer rather than being closed
                    ' directly. The failure path at the end does the same.
                    frmMainLoading.tmrCloseForm.Enabled = True
                    ' When ValidatePassword rejects the stored login password under these
                    ' arguments, the change-password handler is run with Nothing for sender and
                    ' event arguments.
                    If ValidatePassword(gstrLoginPassword, "", 8, 1, 1, 1, 1) = False Then
                        tsmiChangeOperatorPassword_Click(Nothing, Nothing)
                    End If
                    Exit Sub
                End If
            End If

            frmMainLoading.tmrCloseForm.Enabled = True
        End If
        Call frmKomunikacija.subDisconnect()
        tsmiConnectToServer.Enabled = True
        Me.tsmiDisconnect.Enabled = False

    End Sub


    ''' <summary>
    ''' Looks up the shown server name with Rows.Find, which needs gdtServersFile to have a primary
    ''' key matching that name. The notice shows the name on one line and IP:Port on the next. A
    ''' name with no row, or the no-server text, shows nothing.
    ''' </summary>
    Private Sub tsmiServerName_Click(sender As Object, e As EventArgs) Handles tsmiServerName.Click
        If tsmiServerName.Text <> My.Resources.NoServerSet Then
            Dim Row As DataRow = gdtServersFile.Rows.Find(tsmiServerName.Text)
            If Not IsNothing(Row) Then
                Dim msgNotification As New frmNotification(NotificationType.information, tsmiServerName.Text & vbNewLine & Row("IP").ToString & ":" & Row("Port").ToString, NotificationDialogType.OK, False, Nothing)
                msgNotification.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A SplitContainer cannot have both panels collapsed, so hiding the hardware panel while the
    ''' users panel is already hidden collapses scMain.Panel1 instead. If either the hardware panel
    ''' or that whole side is hidden, both are shown again.
    ''' </summary>
    Private Sub tsbtnPanelHardware_Click(sender As Object, e As EventArgs) Handles tsbtnPanelHardware.Click
        If scLeft.Panel1Collapsed OrElse scMain.Panel1Collapsed Then
            scLeft.Panel1Collapsed = False
            scMain.Panel1Collapsed = False
        ElseIf scLeft.Panel2Collapsed Then
            scMain.Panel1Collapsed = True
        Else
            scLeft.Panel1Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the hardware button with the two scLeft panels swapped. When the hardware panel
    ''' is already collapsed, the whole side goes instead.
    ''' </summary>
    Private Sub tsbtnPanelUsers_Click(sender As Object, e As EventArgs) Handles tsbtnPanelUsers.Click
        If scLeft.Panel2Collapsed OrElse scMain.Panel1Collapsed Then
            scLeft.Panel2Collapsed = False
            scMain.Panel1Collapsed = False
        ElseIf scLeft.Panel1Collapsed Then
            scMain.Panel1Collapsed = True
        Else
            scLeft.Panel2Collapsed = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for scEvents inside scRightPanel.Panel1. When details are hidden, hiding events
    ''' collapses scRightPanel.Panel1 as a whole.
    ''' </summary>
    Private Sub tsbtnPanelEvents_Click(sender As Object, e As EventArgs) Handles tsbtnPanelEvents.Click
        If scEvents.Panel1Collapsed OrElse scRightPanel.Panel1Collapsed Then
            scEvents.Panel1Collapsed = False
            scRightPanel.Panel1Collapsed = False
        ElseIf scEvents.Panel2Collapsed Then
            scRightPanel.Panel1Collapsed = True
        Else
            scEvents.Panel1Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the events button: when the events panel is hidden, hiding details collapses
    ''' scRightPanel.Panel1.
    ''' </summary>
    Private Sub tsbtnPanelEventDetais_Click(sender As Object, e As EventArgs) Handles tsbtnPanelEventDetais.Click
        If scEvents.Panel2Collapsed OrElse scRightPanel.Panel1Collapsed Then
            scEvents.Panel2Collapsed = False
            scRightPanel.Panel1Collapsed = False
        ElseIf scEvents.Panel1Collapsed Then
            scRightPanel.Panel1Collapsed = True
        Else
            scEvents.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Uncollapses every panel the four toggle buttons touch. scRightPanel.Panel2 is not changed
    ''' here.
    ''' </summary>
    Private Sub tsbtnPanelAll_Click(sender As Object, e As EventArgs) Handles tsbtnPanelAll.Click
        scMain.Panel1Collapsed = False
        scMain.Panel2Collapsed = False
        scLeft.Panel1Collapsed = False
        scLeft.Panel2Collapsed = False
        scEvents.Panel1Collapsed = False
        scEvents.Panel2Collapsed = False
        scRightPanel.Panel1Collapsed = False
    End Sub

    Private Sub tsbtnUsers_Click(sender As Object, e As EventArgs) Handles tsbtnUsers.Click
        Call subShowUsers()
    End Sub

    Private Sub tsbtnFindUser_Click(sender As Object, e As EventArgs) Handles tsbtnFindUser.Click
        ' Keeps a single find window: if one is already open it is focused and no new one is made.
        For Each Formi As frmFindUser In Application.OpenForms().OfType(Of frmFindUser)()
            Formi.Focus()
            Return
        Next

        Dim frm As New frmFindUser
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' An already open access report is focused without checking rights. Element 4 of
    ''' gblnLoginDozvoli is checked only before opening a new one.
    ''' </summary>
    Private Sub tsbtnAccessReport_Click(sender As Object, e As EventArgs) Handles tsbtnAccessReport.Click
        For Each Formi As frmReportAccess In Application.OpenForms().OfType(Of frmReportAccess)()
            Formi.Focus()
            Return
        Next
        If gblnLoginDozvoli(4) Then
            Dim frm As New frmReportAccess
            frm.Show(Me)
        End If

    End Sub

    ''' <summary>
    ''' Uses the default frmEvacuation instance and the same rights element as the access report.
    ''' </summary>
    Private Sub tsbtnFireReport_Click(sender As Object, e As EventArgs) Handles tsbtnFireReport.Click
        If gblnLoginDozvoli(4) Then
            frmEvacuation.Show()
        End If
    End Sub

    ''' <summary>
    ''' Here element 5 of gblnLoginDozvoli is checked before the search for an open window. Without
    ''' that right, even an open report is not focused.
    ''' </summary>
    Private Sub tsbtnTAReport_Click(sender As Object, e As EventArgs) Handles tsbtnTAReport.Click
        If gblnLoginDozvoli(5) Then
            For Each Formi As frmTAReport In Application.OpenForms().OfType(Of frmTAReport)()
                Formi.Focus()
                Return
            Next
            Dim frm As New frmTAReport
            frm.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' Handles drops on the bottom, left and right toolbars. A dropped ItemDraged becomes one
    ''' ToolStripButtonHardware on the toolbar that received it.
    ''' </summary>
    Private Sub tsLeft_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles tsBottom.DragDrop, tsLeft.DragDrop, tsRight.DragDrop

        Try
            Dim item As ItemDraged

            item = e.Data.GetData(GetType(ItemDraged))
            ' The name encodes type and number. For example, a DoorNode with ItemRedBr 12 gives
            ' "tsbh_DoorNode_12", since enum ToString returns the member name.
            Dim strNewItemName As String = "tsbh_" & item.ItemType.ToString & "_" & item.ItemRedBr.ToString

            ' All three toolbars are searched, so a given hardware item appears at most once
            ' across them. A duplicate drop ends silently.
            For Each ItemToCheck As ToolStripButtonHardware In tsLeft.Items.OfType(Of ToolStripButtonHardware)()
                If ItemToCheck.Name = strNewItemName Then
                    Exit Sub
                End If
            Next
            For Each ItemToCheck As ToolStripButtonHardware In tsRight.Items.OfType(Of ToolStripButtonHardware)()
                If ItemToCheck.Name = strNewItemName Then
                    Exit Sub
                End If
            Next
            For Each ItemToCheck As ToolStripButtonHardware In tsBottom.Items.OfType(Of ToolStripButtonHardware)()
                If ItemToCheck.Name = strNewItemName Then
                    Exit Sub
                End If
            Next


            Select Case item.ItemType
                ' Only these node types make a button. ScenarioNode is accepted here, although the
                ' tree's ItemDrag in this file never sends it.
                Case TreeHardware.PortalNode, TreeHardware.ControllerNode, TreeHardware.ReaderNode, TreeHardware.RelayNode, TreeHardware.OutputNode,
                    TreeHardware.DoorNode, TreeHardware.GapbNode, TreeHardware.MapNode, TreeHardware.ScenarioNode, TreeHardware.SiteNode, TreeHardware.NetworkObjectCameraNode
                    ' Spaces and underscores both become line breaks, so "Main_Door 1" shows on
                    ' three lines.
                    Dim NewTSB As New ToolStripButtonHardware(strNewItemName, item.ItemType, item.ItemRedBr) With {.ImageKey = item.ItemImageKey, .Text = Replace(Replace(item.ItemText, " ", vbNewLine), "_", vbNewLine)}
                    ' Most types get a context menu as their drop-down. RelayNode gets none, and
                    ' ScenarioNode gets a Click handler that runs the scenario.
                    Select Case item.ItemType
                        Case TreeHardware.PortalNode
                            NewTSB.DropDown = cmsPortalsFromToolstrip
                        Case TreeHardware.ControllerNode
                            NewTSB.DropDown = cmsControllerFromToolstrip
                        Case TreeHardware.DoorNode
                            NewTSB.DropDown = cmsDoorFromToolstrip
                        Case TreeHardware.ReaderNode
                            NewTSB.DropDown = cmsReaderFromToolstrip
                        Case TreeHardware.OutputNode
                            NewTSB.DropDown = cmsOutputFromToolbar
                        Case TreeHardware.SiteNode
                            NewTSB.DropDown = cmsSiteFromToolbar
                        Case TreeHardware.GapbNode
                            NewTSB.DropDown = cmsGAPBFromToolstrip
                        Case TreeHardware.MapNode
                            NewTSB.DropDown = cmsMapFromToolstrip
                        Case TreeHardware.ScenarioNode
                            AddHandler NewTSB.Click, AddressOf tsbtnScenario_Click
                        Case TreeHardware.NetworkObjectCameraNode
                            NewTSB.DropDown = cmsCameraFromToolstrip

                    End Select

                    ' Every new button can be removed again with a right click.
                    AddHandler NewTSB.MouseUp, AddressOf ToolstripButton_MouseUp

                    ' Added to the sender toolbar and also tracked in the list, then saved
                    ' immediately, so the saved toolbars match what is shown.
                    CType(sender, ToolStrip).Items.Add(NewTSB)
                    listToolstripButtonsHardware.Add(NewTSB)
                    subSaveToolbars()
            End Select


        Catch


        End Try
    End Sub

    Private Sub tsLeft_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles tsTop.DragEnter, tsLeft.DragEnter, tsBottom.DragEnter, tsRight.DragEnter
        ' Any drag entering the four toolbars shows the copy cursor, matching the Copy effect that
        ' tvSystem_ItemDrag offers.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Same confirmation and two command bytes as tsmiRunScenario_MouseUp. Here the payload is the
    ''' bytes of the button's RedBr rather than a menu Tag.
    ''' </summary>
    Private Sub tsbtnScenario_Click(sender As Object, e As EventArgs)
        Try
            Dim tsmiSender As ToolStripButtonHardware = sender

            Dim msgNotification As New frmNotification(NotificationType.question, My.Resources.RunScenarioQuestion & " " & tsmiSender.Text, NotificationDialogType.Yes_No, False, Nothing)

            If msgNotification.ShowDialog = Windows.Forms.DialogResult.Yes Then

                glistMessageForServer.Clear()
                Call glistMessageForServer.Add(56)
                Call glistMessageForServer.Add(130)
                glistMessageForServer.AddRange(BitConverter.GetBytes(tsmiSender.RedBr))


                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim msgFrmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    msgFrmNotification.Show()
                End If

            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Only right clicks act. After a Yes answer the button is dropped from
    ''' listToolstripButtonsHardware and from its owning toolbar, then the toolbars are saved.
    ''' </summary>
    Sub ToolstripButton_MouseUp(sender As Object, e As MouseEventArgs)
        Try

            If e.Button = Windows.Forms.MouseButtons.Right Then

                Dim tsmiSender As ToolStripButtonHardware = sender
                Dim msgNotification As New frmNotification(NotificationType.question, My.Resources.DeleteToolstripButtonQuestion & " " & tsmiSender.Text & "?", NotificationDialogType.Yes_No, False, Nothing)
                If msgNotification.ShowDialog = DialogResult.Yes Then
                    listToolstripButtonsHardware.Remove(tsmiSender)
                    ' Owner is the toolbar currently holding the button, so this works for
                    ' whichever of the three toolbars it was dropped on.
                    tsmiSender.Owner.Items.Remove(tsmiSender)
                    subSaveToolbars()
                End If
            End If

        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

    Private Sub tsmiDeleteToolstripButton_Click(sender As Object, e As EventArgs) Handles tsmiDeleteToolstripButton.Click
        ' The hardware button whose menu this is goes as on its right click (question, then saved).
        If TypeOf cmsDeleteButton.OwnerItem Is ToolStripButtonHardware Then ToolstripButton_MouseUp(cmsDeleteButton.OwnerItem, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Sub


''' <summary>
''' Opens a quick report for the last clicked item. The report type comes from the menu's name: 3
''' for door menus, 4 for reader menus, and 0 for any other menu.
''' </summary>
Private Sub tsmiQuickReport_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
    Dim dtStartDate, dtEndDate As DateTime
    Dim intType As Integer
    Dim blnQuickDateSelection As Boolean
    Try


        ' The sender's parent must be a ContextMenuStrip. Any other parent throws, and the empty
        ' Catch drops the click.
        Select Case CType(CType(sender, ToolStripItem).GetCurrentParent(), ContextMenuStrip).Name
            Case "cmsDoorItem", "cmsDoorFromToolstrip"
                intType = 3
            Case "cmsReaderFromToolstrip", "cmsReaderItem"
                intType = 4
        End Select

        ' The clicked entry's Tag picks the period. A positive Tag means that many minutes back;
        ' for example, Tag 30 at 14:00 gives 13:30 to 14:00 with the quick flag set. Tag 0 runs
        ' from midnight today until now, and -1 starts at midnight yesterday.
        Select Case CInt(e.ClickedItem.Tag)
            Case Is > 0
                dtStartDate = Now.AddMinutes(-CInt(e.ClickedItem.Tag))
                dtEndDate = Now
                blnQuickDateSelection = True
            Case 0
                dtStartDate = Now.Date
                dtEndDate = Now
            Case -1
                dtStartDate = Now.AddDays(-1).Date
                dtEndDate = dtStartDate
        End Select

        ' The item number is ItemClickedRedBr, which tvSystem_NodeMouseClick sets.
        subReportQuick(intType, ItemClickedRedBr, dtStartDate, dtEndDate, blnQuickDateSelection)
    Catch
    End Try

End Sub

''' <summary>
''' Stores only the item type for the camera menus: 3, 4 or 25 by menu name. Nothing is sent or
''' opened in this handler.
''' </summary>
Private Sub tsmiCamera_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
    Try

        ' ItemClickedType is set here. Menus not listed leave it unchanged.
        Select Case CType(CType(sender, ToolStripItem).GetCurrentParent(), ContextMenuStrip).Name
            Case "cmsDoorItem", "cmsDoorFromToolstrip"
                ItemClickedType = 3
            Case "cmsReaderFromToolstrip", "cmsReaderItem"
                ItemClickedType = 4
            Case "cmsCamera", "cmsCameraFromToolstrip"
                ItemClickedType = 25
        End Select


    Catch
    End Try
End Sub


    Private Sub tvSystem_MouseDown(sender As Object, e As MouseEventArgs) Handles tvSystem.MouseDown, tvUsers.MouseDown
        ' A right-clicked node of either tree is selected as the button goes down, before its menu opens
        ' (Mono opens it before NodeMouseClick): the menu's Opening and its commands use SelectedNode.
        Dim tv As TreeView = sender
        Dim tnClicked As TreeNode = tv.GetNodeAt(e.Location)
        If e.Button = MouseButtons.Right AndAlso tnClicked IsNot Nothing Then tv.SelectedNode = tnClicked
    End Sub

    ''' <summary>
    ''' Records the clicked node's number for later menu commands such as the quick report. Every
    ''' node of tvSystem is expected to be a TreeNodeHardware for this cast.
    ''' </summary>
    Private Sub tvSystem_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSystem.NodeMouseClick
        Dim tnhSender As TreeNodeHardware = e.Node
        ItemClickedRedBr = tnhSender.RedBr
    End Sub

    Private Sub tvSystem_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles tvSystem.ItemDrag
        Dim tnhSender As TreeNodeHardware

        Dim item As ItemDraged

        Try
            tnhSender = e.Item

            ' Only these node types can be dragged, and the same set, plus ScenarioNode, is
            ' accepted by the toolbar drop.
            Select Case tnhSender.NodeType
                Case TreeHardware.PortalNode, TreeHardware.ControllerNode, TreeHardware.ReaderNode, TreeHardware.RelayNode, TreeHardware.OutputNode,
                    TreeHardware.DoorNode, TreeHardware.GapbNode, TreeHardware.MapNode, TreeHardware.SiteNode, TreeHardware.NetworkObjectCameraNode


                    item.ItemType = tnhSender.NodeType
                    item.ItemRedBr = tnhSender.RedBr
                    item.ItemImageKey = tnhSender.ImageKey
                    item.ItemText = tnhSender.Text

                    ' DoDragDrop returns only after the drop or cancel. The value carries type,
                    ' number, image key and text, which are all the toolbar needs to build its
                    ' button.
                    Me.DoDragDrop(item, DragDropEffects.Copy)

            End Select
        Catch
        End Try
    End Sub

    Private Sub tsmiAddPortal_Click(sender As Object, e As EventArgs) Handles tsmiAddPortal.Click
        ' gblnNew is set before frmPortal opens. The edit item sets it to False, so this flag is
        ' the only difference between adding and editing here.
        gblnNew = True
        frmPortal.Show(Me)
    End Sub

    Private Sub tsmiSearchPortals_Click(sender As Object, e As EventArgs) Handles tsmiSearchPortals.Click
        frmSearchPortals.Show(Me)
    End Sub

    Private Sub tsmiRefreshOnlineStatus_Click(sender As Object, e As EventArgs) Handles tsmiRefreshOnlineStatus.Click
        glistMessageForServer.Clear()
        ' A two-byte command with no payload. The outcome is shown the same way as in
        ' tsmiHardwareCommunication_Click.
        Call glistMessageForServer.Add(1)
        Call glistMessageForServer.Add(59)
        If frmKomunikacija.fnSendCommandToServer Then
            Dim msgFrmNotification As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
            msgFrmNotification.Show()
        Else
            Dim msgFrmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            msgFrmNotification.Show()
        End If
    End Sub

    Private Sub tsmiAddEWS_Click(sender As Object, e As EventArgs) Handles tsmiAddEWS.Click
        Dim frm As New frmEWS(True, "")
        frm.Show(Me)

    End Sub

    Private Sub tsmiEditPortal_Click(sender As Object, e As EventArgs) Handles tsmiEditPortal.Click
        gblnNew = False
        frmPortal.Show(Me)
    End Sub

    Private Sub tsmiDeletePortal_Click(sender As Object, e As EventArgs) Handles tsmiDeletePortal.Click
        On Error Resume Next
        ' GetNodeCount(False) counts only direct children. A portal that still has any child node
        ' is refused with an error notice.
        If tvSystem.SelectedNode.GetNodeCount(False) > 0 Then
            Dim msgNotification As New frmNotification(NotificationType.error, My.Resources.poraka102 & vbNewLine & My.Resources.poraka103, NotificationDialogType.OK, False, Nothing)
            msgNotification.Show()
        Else
            ' Two separate Yes answers are needed before the delete command is sent.
            Dim frmNotification1 As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)

            If frmNotification1.ShowDialog = Windows.Forms.DialogResult.Yes Then
                Dim frmNotification2 As New frmNotification(NotificationType.question, My.Resources.DeletePortalWarning & vbNewLine & My.Resources.DoYouWantToContinue, NotificationDialogType.Yes_No, False, Nothing)
                If frmNotification2.ShowDialog = Windows.Forms.DialogResult.Yes Then
                    Dim intRedBr As Integer
                    ' The node's Name is converted implicitly to Integer. For example, Name "15"
                    ' on a little-endian machine gives the message 1, 3, 15, 0, 0, 0.
                    intRedBr = tvSystem.SelectedNode.Name
                    glistMessageForServer.Clear()
                    Call glistMessageForServer.Add(1)
                    Call glistMessageForServer.Add(3)
                    glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))
                    If Not frmKomunikacija.fnSendCommandToServer Then
                        Dim msgFrmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        msgFrmNotification.Show()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tsmiSearchControllers_Click(sender As Object, e As EventArgs) Handles tsmiSearchControllers.Click
        frmSearchDevices.Show(Me)
    End Sub

    Private Sub tsmiPortal_Firmware_Uppdate_Click(sender As Object, e As EventArgs) Handles tsmiPortal_Firmware_Uppdate.Click
        frmFirmwareUpdate.Show(Me)
    End Sub

    Private Sub tsmiStartPullingPortal_Click(sender As Object, e As EventArgs) Handles tsmiStartPullingPortal.Click
        Try
            Dim blnPullPortal As Boolean = True
            ' Uses the selected node's Name as the portal number. With no selection or a
            ' non-numeric name the conversion throws and the empty Catch ignores the click.
            Dim intRedBr As Integer = tvSystem.SelectedNode.Name
            Call subStartStopPullingPortal(blnPullPortal, intRedBr)
        Catch
        End Try
    End Sub

End Class
