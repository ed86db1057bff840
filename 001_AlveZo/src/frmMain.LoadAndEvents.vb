' Sets up the main form's menus, tool strips and events grid when it loads, connects to the
' default server once the form is shown, and shows access events in a details panel. Clicking an
' access-event row in the events grid fills the panel from the user, access-level and department
' tables. The panel's contents are then saved as an entry in listEventDetails. The row's
' colAddedToUserEvents column keeps the 1-based position of that entry, with 0 meaning none, so
' later clicks, the Gold cell highlight and clearing all depend on it. The navigation labels move
' intDisplayedEvent within the list, and subDisplayEventFromList redraws the panel from the chosen
' entry.
Imports System.Globalization
Imports System.IO
Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Enums
Imports Syncfusion.WinForms.DataGrid.Events

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

    ''' <summary>
    ''' Builds a submenu whose four items carry Tag values "15", "60", "0" and "-1", and sends every
    ''' pick to tsmiQuickReport_DropDownItemClicked, which receives the clicked item and its Tag.
    ''' The item for "-1" is named with "_1" because only the Tag holds the minus sign. The parent's
    ''' ImageKey resolves only if the menu's ImageList is set, while the children take their images
    ''' directly from ilIkoni.
    ''' </summary>
    Private Sub subAddQuickReportItems(menuX As ContextMenuStrip)
        Dim subMItem As New ToolStripMenuItem With {.Name = menuX.Name & "QuickAccessReport", .ImageKey = "Access", .Text = My.Resources.frmReport_this_Text}
        Dim subSubMItem15 As New ToolStripMenuItem With {.Name = subMItem.Name & "15", .Image = ilIkoni.Images("Access"), .Text = "15 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text, .Tag = "15"}
        subMItem.DropDownItems.Add(subSubMItem15)
        Dim subSubMItem60 As New ToolStripMenuItem With {.Name = subMItem.Name & "60", .Image = ilIkoni.Images("Access"), .Text = "60 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text, .Tag = "60"}
        subMItem.DropDownItems.Add(subSubMItem60)
        Dim subSubMItemToday As New ToolStripMenuItem With {.Name = subMItem.Name & "0", .Image = ilIkoni.Images("Access"), .Text = My.Resources.strToday, .Tag = "0"}
        subMItem.DropDownItems.Add(subSubMItemToday)
        Dim subSubMItemYesterday As New ToolStripMenuItem With {.Name = subMItem.Name & "_1", .Image = ilIkoni.Images("Access"), .Text = My.Resources.strYesterday, .Tag = "-1"}
        subMItem.DropDownItems.Add(subSubMItemYesterday)
        AddHandler subMItem.DropDownItemClicked, AddressOf tsmiQuickReport_DropDownItemClicked
        menuX.Items.Add(subMItem)
    End Sub
    ''' <summary>
    ''' Adds a camera submenu with a live-video item (Tag "0") and recording items tagged "1", "5"
    ''' and "15". Each child has its own Click handler and the parent also has a DropDownItemClicked
    ''' handler, so one click on a child reaches both.
    ''' </summary>
    Private Sub subAddCameraItems(menuX As ContextMenuStrip)
        Dim subMItem As New ToolStripMenuItem With {.Name = menuX.Name & "Camera", .ImageKey = "Camera", .Text = My.Resources.Camera}
        AddHandler subMItem.DropDownItemClicked, AddressOf tsmiCamera_DropDownItemClicked
        menuX.Items.Add(subMItem)
        Dim subSubMItemLiveVideo As New ToolStripMenuItem With {.Name = subMItem.Name & "LiveVideo", .Image = ilIkoni.Images("LiveVideo"), .Text = My.Resources.ViewLiveVideo, .Tag = "0"}
        subMItem.DropDownItems.Add(subSubMItemLiveVideo)
        AddHandler subSubMItemLiveVideo.Click, AddressOf tsmiVievLiveToolstrip_Click
        Dim subSubMItem1 As New ToolStripMenuItem With {.Name = subMItem.Name & "1", .Image = ilIkoni.Images("VideoRecording"), .Text = "1 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text, .Tag = "1"}
        AddHandler subSubMItem1.Click, AddressOf tsmiViewRecordingToolstrip_Click
        subMItem.DropDownItems.Add(subSubMItem1)
        Dim subSubMItem5 As New ToolStripMenuItem With {.Name = subMItem.Name & "5", .Image = ilIkoni.Images("VideoRecording"), .Text = "5 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text, .Tag = "5"}
        AddHandler subSubMItem5.Click, AddressOf tsmiViewRecordingToolstrip_Click
        subMItem.DropDownItems.Add(subSubMItem5)
        Dim subSubMItem15 As New ToolStripMenuItem With {.Name = subMItem.Name & "15", .Image = ilIkoni.Images("VideoRecording"), .Text = "15 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text, .Tag = "15"}
        AddHandler subSubMItem15.Click, AddressOf tsmiViewRecordingToolstrip_Click
        subMItem.DropDownItems.Add(subSubMItem15)
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failing statement, such as a missing image or resource, is
    ''' skipped and the rest of the setup still runs.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        modControls.DoubleBuffered(tlpUserEvent, True)
        subResourcesInitialization(mnuMain, enumTipKontroli.KontMenuStrip, Me.Name)
        ' Mono's ContextMenuStrip(IContainer) does not add itself to components: the form's menus are
        ' added here (one already there is left as it is), so the line below translates them.
        For Each fiMenu As Reflection.FieldInfo In GetType(frmMain).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' Only instance fields holding a ContextMenuStrip are added, so the call below that
            ' takes components also covers the menus.
            If TypeOf fiMenu.GetValue(Me) Is ContextMenuStrip Then components.Add(CType(fiMenu.GetValue(Me), ContextMenuStrip))
        Next
        subResourcesInitialization(components, 7, Me.Name)
        ' subResourcesInitialization(Me, 0, ...) stops at the form's ToolStripContainer: its panes and the
        ' details panel go in by name, the tool strips' items and the events grid's columns alike here.
        subResourcesInitialization(scMain, enumTipKontroli.KontSplitContainer, Me.Name)
        subResourcesInitialization(tlpUserEvent, enumTipKontroli.KontPanel, Me.Name)
        Dim strTemp As String
        ' Each item's text comes from the resource key "<form>_<item>_Text". GetString returns
        ' Nothing for a missing key, so an item without a key keeps its designer text.
        For Each tsX As ToolStrip In {tsTop, tsBottom, tsLeft, tsRight, ssStatus}
            For Each tsiX As ToolStripItem In tsX.Items
                strTemp = My.Resources.ResourceManager.GetString(Me.Name & "_" & tsiX.Name & "_Text")
                If Not IsNothing(strTemp) Then tsiX.Text = strTemp
            Next
        Next
        ' Grid headers use the key "<form>_<MappingName>_HeaderText", with the same fallback to
        ' the existing header when the key is missing.
        For Each colX As GridColumn In sfdgvEvents.Columns
            strTemp = My.Resources.ResourceManager.GetString(Me.Name & "_" & colX.MappingName & "_HeaderText")
            If Not IsNothing(strTemp) Then colX.HeaderText = strTemp
        Next
        ' The toolbar camera buttons drop this menu down; a click in the events grid's camera column plays
        ' the event's video.
        cmsCameraFromToolstrip.ImageList = ilIkoni
        subAddCameraItems(cmsCameraFromToolstrip)
        ' Stores the camera column's position once, so CellClick can compare column indexes
        ' instead of looking the column up by name on every click.
        IndexOfcolCameraImage = sfdgvEvents.Columns.IndexOf(sfdgvEvents.Columns("colCameraImage"))
        subSetLanguageButton()
        tsslLogin.Text = My.Resources.NoOperatorLogged
        ' Clears permission flags 0 through 50 (51 entries) and the login value, so the menus
        ' enabled by subEnableMenu start from a logged-out state.
        For i As Integer = 0 To 50
            gblnLoginDozvoli(i) = False
        Next
        gintLogin = 0
        ' The seven ID type names are read with the en-US culture whatever the UI language is,
        ' which gives a fixed English list next to the translated one.
        Dim cultureTemp As CultureInfo = CultureInfo.CreateSpecificCulture("en-US")
        gstrIDTypes_ENGLISH = {My.Resources.ResourceManager.GetString("ID_type_0", cultureTemp), My.Resources.ResourceManager.GetString("ID_type_1", cultureTemp), My.Resources.ResourceManager.GetString("ID_type_2", cultureTemp),
                                My.Resources.ResourceManager.GetString("ID_type_3", cultureTemp), My.Resources.ResourceManager.GetString("ID_type_4", cultureTemp), My.Resources.ResourceManager.GetString("ID_type_5", cultureTemp), My.Resources.ResourceManager.GetString("ID_type_6", cultureTemp)}
        subEnableMenu()
        ' Passing Me makes the form the owner of the communication window.
        frmKomunikacija.Show(Me)
        tsmiServerName.Text = My.Resources.NoServerSet
        CreateTimeZonesList()
    End Sub

    ''' <summary>
    ''' Runs after the form is first displayed, so the update check, the default filter and the
    ''' server connection happen with the window already visible.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        AutoCheckUpdate()
        ' A filter saved as "Default" is applied at start only if its XML file exists in the
        ' EventsFilters folder under the application directory.
        If File.Exists(String.Format("{0}\EventsFilters\Default.xml", My.Application.Info.DirectoryPath)) Then
            LoadEventsFilter("Default")
        End If
        ' Every server except the one named as the None resource becomes a menu entry. A row
        ' marked Default is connected at once by building click arguments for the entry just added
        ' and calling the click handler directly, with Nothing as sender.
        For Each rowRow As DataRow In gdtServersFile.Rows
            If rowRow("Name").ToString <> My.Resources.None Then
                tsmiConnectToServer.DropDownItems.Add(rowRow("Name").ToString)
                If rowRow("Default") Then
                    Dim eItem As New ToolStripItemClickedEventArgs(tsmiConnectToServer.DropDownItems(tsmiConnectToServer.DropDownItems.Count - 1))
                    eItem.ClickedItem.Text = rowRow("Name").ToString
                    tsmiConnectToServer_DropDownItemClicked(Nothing, eItem)
                End If
            End If
            ' The flag is checked after each server row. End stops the process immediately,
            ' without the normal form-closing events.
            If gblnKRAJ Then End
        Next
    End Sub
    Private Sub tsslHelp_Click(sender As Object, e As EventArgs) Handles tsslHelp.Click
        ' If the help file cannot be opened, the exception message goes into the events table with
        ' the exception icon instead of reaching the user.
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "mainwindow.html")
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub tsslHelp_MouseEnter(sender As Object, e As EventArgs) Handles tsslHelp.MouseEnter
        tsslHelp.BackColor = Color.Aqua
    End Sub
    Private Sub tsslHelp_MouseLeave(sender As Object, e As EventArgs) Handles tsslHelp.MouseLeave
        tsslHelp.BackColor = DefaultBackColor
    End Sub

    ''' <summary>
    ''' Stops any sound playing through My.Computer.Audio and disables the label.
    ''' </summary>
    Private Sub tsslStopSound_Click(sender As Object, e As EventArgs) Handles tsslStopSound.Click
        tsslStopSound.Enabled = False
        My.Computer.Audio.Stop()
    End Sub

    ''' <summary>
    ''' Only data rows are handled, so clicks on header or other non-data rows do nothing. Any
    ''' exception is written to the events table.
    ''' </summary>
    Private Sub sfdgvEvents_CellClick(sender As Object, e As CellClickEventArgs) Handles sfdgvEvents.CellClick
        If e.DataRow.RowType = RowType.DefaultRow Then
            Try
                Dim rowEvent As DataRow = TryCast(e.DataRow.RowData, DataRowView).Row
                ' CByte throws for IDs above 255. That exception is caught below and logged.
                Dim bytEventID As Byte = CByte(rowEvent("colEventID"))
                ' Only event IDs 40 to 65 inclusive fill the details panel. If
                ' colAddedToUserEvents is 0, the panel is built and saved as a new entry.
                ' Otherwise the saved entry at that value minus 1 is shown again.
                If bytEventID >= 40 AndAlso bytEventID <= 65 Then
                    If CInt(rowEvent("colAddedToUserEvents")) = 0 Then
                        lblEID.Text = rowEvent("colID").ToString
                        lblETime.Text = rowEvent("colEventTime").ToString
                        lblEControler.Text = rowEvent("colDeviceTooltip").ToString
                        lblEReader.Text = rowEvent("colDevice").ToString
                        lblEEvent.Text = rowEvent("colEvent").ToString
                        ' Looks up the user by the event's user number through the primary key of
                        ' gdtUsers. If no user is found, every user field is cleared but the event
                        ' labels above stay filled.
                        Dim rowUser As DataRow = gdtUsers.Rows.Find(CInt(rowEvent("colUserRedBr")))
                        If rowUser Is Nothing Then
                            lblEUserName.ResetText()
                            lblEDepartment.ResetText()
                            lblEAL.ResetText()
                            lblEValFrom.ResetText()
                            lblEValTo.ResetText()
                            picFoto.Image = Nothing
                            cbAPB.Checked = False
                            Detail1.ResetText()
                            Detail2.ResetText()
                            Detail3.ResetText()
                            Detail4.ResetText()
                            Detail5.ResetText()
                            Detail6.ResetText()
                            Detail11.ResetText()
                            cboxSingleEntry.Checked = False
                        Else
                            Dim rowAL As DataRow = gdtAL.Rows.Find(CInt(rowUser("AccessLevel")))
                            Dim rowDepartment As DataRow = gdtDepartments.Rows.Find(CInt(rowUser("Department")))
                            lblEUserName.Text = rowUser("Name").ToString
                            ' The name is shown for any user that is found. The other user fields
                            ' are filled only when FCard is 0 or 86 and are cleared for any other
                            ' value.
                            Dim intFCard As Integer = CInt(rowUser("FCard"))
                            If intFCard = 0 OrElse intFCard = 86 Then
                                If rowDepartment Is Nothing Then
                                    lblEDepartment.Text = ""
                                Else
                                    lblEDepartment.Text = rowDepartment("Name").ToString
                                End If
                                ' Access levels 1 and 2 show fixed texts. Any other level shows
                                ' its name from gdtAL, or empty text if that level is missing.
                                Select Case CInt(rowUser("AccessLevel"))
                                    Case 1
                                        lblEAL.Text = My.Resources.ALUnlimited
                                    Case 2
                                        lblEAL.Text = My.Resources.ALNoAccess
                                    Case Else
                                        If rowAL Is Nothing Then
                                            lblEAL.Text = ""
                                        Else
                                            lblEAL.Text = rowAL("Name").ToString
                                        End If
                                End Select
                                lblEValFrom.Text = CDate(rowUser("Start")).ToString
                                lblEValTo.Text = CDate(rowUser("Stop")).ToString
                                ' A missing or DBNull photo leaves the picture box empty instead
                                ' of failing in the byte conversion.
                                If IsNothing(rowUser("Foto")) OrElse IsDBNull(rowUser("Foto")) Then
                                    picFoto.Image = Nothing
                                Else
                                    picFoto.Image = fnImageFromBytes(CType(rowUser("Foto"), Byte()))
                                End If
                                cbAPB.Checked = CBool(rowUser("APB"))
                                Detail1.Text = rowUser("Detail1").ToString
                                Detail2.Text = rowUser("Detail2").ToString
                                Detail3.Text = rowUser("Detail3").ToString
                                Detail4.Text = rowUser("Detail4").ToString
                                Detail5.Text = rowUser("Detail5").ToString
                                Detail6.Text = rowUser("Detail6").ToString
                                Detail11.Text = rowUser("Detail11").ToString
                                ' Single entry is ticked only when FCard is 86, the second of the
                                ' two values that let the details show.
                                cboxSingleEntry.Checked = CByte(rowUser("FCard")) = 86
                            Else
                                lblEDepartment.ResetText()
                                lblEAL.ResetText()
                                lblEValFrom.ResetText()
                                lblEValTo.ResetText()
                                picFoto.Image = Nothing
                                cbAPB.Checked = False
                                Detail1.ResetText()
                                Detail2.ResetText()
                                Detail3.ResetText()
                                Detail4.ResetText()
                                Detail5.ResetText()
                                Detail6.ResetText()
                                Detail11.ResetText()
                                cboxSingleEntry.Checked = False
                            End If
                        End If
                        ' Must run after the labels are filled, because the saved entry is read
                        ' back from these controls rather than from the rows.
                        subAddAccessEventToEventsList(rowEvent)
                    Else
                        subDisplayEventFromList(CInt(rowEvent("colAddedToUserEvents")) - 1)
                    End If
                End If
                ' Checked for every data row, access event or not. For example, an event at
                ' 10:00:05 in the camera column with camera 3 starts that camera's video from
                ' 10:00:00.
                If e.DataColumn.ColumnIndex = IndexOfcolCameraImage AndAlso CInt(rowEvent("colCamera")) > 0 Then
                    subShowVideo(25, CInt(rowEvent("colCamera")), False, CDate(rowEvent("colEventTime")).AddSeconds(-5), False)
                End If
            Catch ex As Exception
                subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each row stores its colours as ARGB integers in colBackColor and colForeColor. Rows without
    ''' a DataRowView, such as headers, keep the default style.
    ''' </summary>
    Private Sub sfdgvEvents_QueryRowStyle(sender As Object, e As QueryRowStyleEventArgs) Handles sfdgvEvents.QueryRowStyle
        Dim rowView As DataRowView = TryCast(e.RowData, DataRowView)
        If rowView IsNot Nothing Then
            e.Style.BackColor = Color.FromArgb(CInt(rowView.Row("colBackColor")))
            e.Style.TextColor = Color.FromArgb(CInt(rowView.Row("colForeColor")))
        End If
    End Sub
    ''' <summary>
    ''' The device column's tooltip shows the row's colDeviceTooltip text, the same value CellClick
    ''' puts in lblEControler. Other columns keep their default tooltip.
    ''' </summary>
    Private Sub sfdgvEvents_ToolTipOpening(sender As Object, e As ToolTipOpeningEventArgs) Handles sfdgvEvents.ToolTipOpening
        Dim column As String = e.Column.MappingName
        Select Case column
            Case "colDevice"
                e.ToolTipInfo.Items(0).Text = TryCast(e.Record, DataRowView).Row.Item("colDeviceTooltip").ToString
            Case Else
        End Select
    End Sub
    Private Sub sfdgvEvents_QueryRowHeight(sender As Object, e As QueryRowHeightEventArgs) Handles sfdgvEvents.QueryRowHeight
        ' Row 0, the header, is never resized. GetAutoRowHeight writes the fitted height into the
        ' autoHeight field, and only heights above 24 replace the default, so short rows keep
        ' their standard size.
        If e.RowIndex >= 1 AndAlso Me.sfdgvEvents.AutoSizeController.GetAutoRowHeight(e.RowIndex, Me.autoFitOptions, autoHeight) Then
            If autoHeight > 24 Then
                e.Height = autoHeight
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub sfdgvEvents_QueryCellStyle(sender As Object, e As QueryCellStyleEventArgs) Handles sfdgvEvents.QueryCellStyle
        Dim rowView As DataRowView = TryCast(e.DataRow.RowData, DataRowView)
        ' Rows already saved into the details list (colAddedToUserEvents not 0) get a Gold
        ' background on their cells.
        If rowView IsNot Nothing AndAlso CInt(rowView.Row.Item("colAddedToUserEvents")) <> 0 Then
            e.Style.BackColor = Color.Gold
        End If
    End Sub
    Private Sub tsmiOpenLogsFolder_Click(sender As Object, e As EventArgs) Handles tsmiOpenLogsFolder.Click
        ' Opens Explorer on the Logs folder under the application directory.
        Process.Start("explorer.exe", My.Application.Info.DirectoryPath & "\Logs")
    End Sub
    Private Sub tsmiExit_Click(sender As Object, e As EventArgs) Handles tsmiExit.Click
        Me.Close()
    End Sub
    Private Sub tsmiClear_Events_Click(sender As Object, e As EventArgs) Handles tsmiClear_Events.Click
        ' Only the grid's rows are cleared. Entries already saved in listEventDetails stay and can
        ' still be browsed.
        gdtLiveEvents.Rows.Clear()
    End Sub

    Private Sub tsmiClearEventsFilters_Click(sender As Object, e As EventArgs) Handles tsmiClearEventsFilters.Click
        sfdgvEvents.ClearFilters()
    End Sub

    Private Sub tsmiSaveEventsFilter_Click(sender As Object, e As EventArgs) Handles tsmiSaveEventsFilter.Click
        Try
            ' InputBox returns an empty string on Cancel, so both Cancel and an empty name end
            ' here without saving.
            Dim filterName As String = InputBox(My.Resources.FilterName, My.Resources.SaveEventsFilter)

            If filterName.Length = 0 Then
                Exit Sub
            End If
            SaveEventFilter(filterName)
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, -1, "frmMain", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub tsmiSaveAsDefaultEventFilter_Click(sender As Object, e As EventArgs) Handles tsmiSaveAsDefaultEventFilter.Click
        ' Saving under "Default" produces the filter that frmMain_Shown loads at the next start.
        SaveEventFilter("Default")
    End Sub
#Region "Navigate events and clear list"
    ''' <summary>
    ''' Builds the entry from what the panel currently shows, so the caller must fill the labels
    ''' first. Any exception is swallowed, which leaves the row's colAddedToUserEvents at 0.
    ''' </summary>
    Private Sub subAddAccessEventToEventsList(ByRef rowLiveEvent As DataRow)
        Try
            Dim stDetails As New stEventDetails
            stDetails.UserRedBr = CInt(rowLiveEvent("colUserRedBr"))
            stDetails.UserImage = picFoto.Image
            stDetails.Name = lblEUserName.Text
            stDetails.AL = lblEAL.Text
            stDetails.Department = lblEDepartment.Text
            stDetails.ValidFrom = lblEValFrom.Text
            stDetails.ValidTo = lblEValTo.Text
            stDetails.APB = cbAPB.Checked
            stDetails.SingleEntry = cboxSingleEntry.Checked
            ' The Detail fields map to entry fields in a fixed cross order (Detail3 is WorkEmail,
            ' Detail4 WorkPhone, Detail5 WorkMobile, Detail6 WorkFax). subDisplayEventFromList
            ' must use the same mapping.
            stDetails.EmployeeID = Detail1.Text
            stDetails.JobTitle = Detail2.Text
            stDetails.WorkPhone = Detail4.Text
            stDetails.WorkEmail = Detail3.Text
            stDetails.WorkFax = Detail6.Text
            stDetails.WorkMobile = Detail5.Text
            stDetails.PrivateMobile = Detail11.Text
            stDetails.EID = lblEID.Text
            stDetails.ETime = lblETime.Text
            stDetails.EControler = lblEControler.Text
            stDetails.EReader = lblEReader.Text
            stDetails.EEvent = lblEEvent.Text
            listEventDetails.Add(stDetails)
            ' The new entry becomes the displayed one, and the row stores its index plus 1 so that
            ' 0 can mean not added. For example, with 2 entries already saved, the new index is 2,
            ' the row gets 3 and the label reads "3 / 3".
            intDisplayedEvent = listEventDetails.Count - 1
            rowLiveEvent("colAddedToUserEvents") = intDisplayedEvent + 1
            lblCurrentEvent.Text = (intDisplayedEvent + 1).ToString & " / " & listEventDetails.Count.ToString
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restores every panel control from the saved entry at EventIndex and makes it the displayed
    ''' one. An index past the end does nothing, while a negative index throws and is logged.
    ''' </summary>
    Private Sub subDisplayEventFromList(EventIndex As Integer)
        Try
            If EventIndex > listEventDetails.Count - 1 Then Exit Sub
            intDisplayedEvent = EventIndex
            lblCurrentEvent.Text = (intDisplayedEvent + 1) & " / " & listEventDetails.Count.ToString
            Dim stDetails = listEventDetails(EventIndex)
            picFoto.Image = stDetails.UserImage
            lblEUserName.Text = stDetails.Name
            lblEAL.Text = stDetails.AL
            lblEDepartment.Text = stDetails.Department
            lblEValFrom.Text = stDetails.ValidFrom
            lblEValTo.Text = stDetails.ValidTo
            cbAPB.Checked = stDetails.APB
            cboxSingleEntry.Checked = stDetails.SingleEntry
            Detail1.Text = stDetails.EmployeeID
            Detail2.Text = stDetails.JobTitle
            Detail4.Text = stDetails.WorkPhone
            Detail3.Text = stDetails.WorkEmail
            Detail6.Text = stDetails.WorkFax
            Detail5.Text = stDetails.WorkMobile
            Detail11.Text = stDetails.PrivateMobile
            lblEID.Text = stDetails.EID
            lblETime.Text = stDetails.ETime
            lblEControler.Text = stDetails.EControler
            lblEReader.Text = stDetails.EReader
            lblEEvent.Text = stDetails.EEvent
        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", Color.MediumVioletRed.ToArgb, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Jumps to the first entry only if one exists and it isn't already shown.
    ''' </summary>
    Private Sub lblEventsNavigationStart_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationStart.Click
        If intDisplayedEvent > 0 AndAlso listEventDetails.Count > 0 Then
            subDisplayEventFromList(0)
        End If
    End Sub
    Private Sub lblEventsNavigationBack10_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationBack10.Click
        If intDisplayedEvent > 0 AndAlso listEventDetails.Count > 0 Then
            ' Steps back ten entries but stops at 0. For example, displayed 14 goes to 4, and
            ' displayed 7 goes to 0.
            If intDisplayedEvent > 10 Then
                subDisplayEventFromList(intDisplayedEvent - 10)
            Else
                subDisplayEventFromList(0)
            End If
        End If
    End Sub
    Private Sub lblEventsNavigationBack_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationBack.Click
        If intDisplayedEvent > 0 AndAlso listEventDetails.Count > 0 Then
            subDisplayEventFromList(intDisplayedEvent - 1)
        End If
    End Sub
    Private Sub lblEventsNavigationForward_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationForward.Click
        ' Moving forward needs at least two entries and a displayed entry before the last. After
        ' clearing, intDisplayedEvent is -1 and the count is 0, so this test fails.
        If intDisplayedEvent < listEventDetails.Count - 1 AndAlso listEventDetails.Count > 1 Then
            subDisplayEventFromList(intDisplayedEvent + 1)
        End If
    End Sub
    Private Sub lblEventsNavigationForward10_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationForward10.Click
        If intDisplayedEvent < listEventDetails.Count - 1 AndAlso listEventDetails.Count > 1 Then
            ' Steps forward ten but stops at the last entry. For example, with 20 entries,
            ' displayed 15 would reach 25, so it goes to 19.
            If intDisplayedEvent + 10 > listEventDetails.Count - 1 Then
                subDisplayEventFromList(listEventDetails.Count - 1)
            Else
                subDisplayEventFromList(intDisplayedEvent + 10)
            End If
        End If
    End Sub
    Private Sub lblEventsNavigationEnd_Click(sender As Object, e As EventArgs) Handles lblEventsNavigationEnd.Click
        ' Jumps to the last entry unless it is already shown or there are fewer than two entries.
        If listEventDetails.Count > 1 AndAlso intDisplayedEvent <> listEventDetails.Count - 1 Then
            subDisplayEventFromList(listEventDetails.Count - 1)
        End If
    End Sub
    Private Sub lblClearEventsDetails_Click(sender As Object, e As EventArgs) Handles lblClearEventsDetails.Click
        ' The details are cleared only when the user answers Yes.
        Dim frmDeleteConfirm As New frmNotification(NotificationType.question, My.Resources.ClearEventsDetails, NotificationDialogType.Yes_No, False, Nothing)
        If frmDeleteConfirm.ShowDialog = DialogResult.Yes Then
            subClearEventDetailsTable()
        End If
    End Sub
    ''' <summary>
    ''' Empties the saved list, sets the displayed index to -1 so every navigation guard fails, and
    ''' blanks the panel. It also resets colAddedToUserEvents on every live row, which removes the
    ''' Gold highlight and makes the next click save the event again.
    ''' </summary>
    Public Sub subClearEventDetailsTable()
        Dim rowRow As DataRow
        listEventDetails.Clear()
        intDisplayedEvent = -1
        picFoto.Image = Nothing
        lblEUserName.ResetText()
        lblEAL.ResetText()
        lblEDepartment.ResetText()
        lblEValFrom.ResetText()
        lblEValTo.ResetText()
        cbAPB.Checked = False
        cboxSingleEntry.Checked = False
        Detail1.ResetText()
        Detail2.ResetText()
        Detail4.ResetText()
        Detail3.ResetText()
        Detail6.ResetText()
        Detail5.ResetText()
        Detail11.ResetText()
        lblEID.ResetText()
        lblETime.ResetText()
        lblEControler.ResetText()
        lblEReader.ResetText()
        lblEEvent.ResetText()
        lblCurrentEvent.Text = "0/0"
        For Each rowRow In gdtLiveEvents.Rows
            rowRow("colAddedToUserEvents") = 0
        Next
    End Sub

    ''' <summary>
    ''' One handler gives hover feedback for all navigation labels, the clear label and lblUserEdit.
    ''' The MouseLeave handler below puts them back to Gold.
    ''' </summary>
    Private Sub lblEventsNavigationStart_MouseEnter(sender As Object, e As EventArgs) Handles lblEventsNavigationEnd.MouseEnter, lblEventsNavigationForward10.MouseEnter, lblEventsNavigationForward.MouseEnter, lblEventsNavigationBack.MouseEnter, lblEventsNavigationBack10.MouseEnter, lblEventsNavigationStart.MouseEnter, lblClearEventsDetails.MouseEnter, lblUserEdit.MouseEnter
        TryCast(sender, Label).BackColor = Color.LightBlue
    End Sub
    Private Sub lblEventsNavigationStart_MouseLeave(sender As Object, e As EventArgs) Handles lblEventsNavigationEnd.MouseLeave, lblEventsNavigationForward10.MouseLeave, lblEventsNavigationForward.MouseLeave, lblEventsNavigationBack.MouseLeave, lblEventsNavigationBack10.MouseLeave, lblEventsNavigationStart.MouseLeave, lblClearEventsDetails.MouseLeave, lblUserEdit.MouseLeave
        TryCast(sender, Label).BackColor = Color.Gold
    End Sub

    Private Sub lblUserEdit_Click(sender As Object, e As EventArgs) Handles lblUserEdit.Click
        Try
            ' Opens the user form only when the displayed index points inside the list. The form
            ' is modeless and owned by this form, and it gets the saved user number and event ID.
            ' Any exception is ignored.
            If listEventDetails.Count > 0 AndAlso intDisplayedEvent > -1 AndAlso intDisplayedEvent < listEventDetails.Count Then
                Dim stDetails = listEventDetails(intDisplayedEvent)
                Dim tempfrmUser As New frmUsers(0, stDetails.UserRedBr.ToString, listEventDetails(intDisplayedEvent).EID)
                tempfrmUser.Show(Me)
            End If
        Catch
            'ignored
        End Try
    End Sub
#End Region
End Class
