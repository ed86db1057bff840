Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary
Imports Syncfusion.Data

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Saves the grid's current column filters under a name. The name is checked, then resolved to
	''' &lt;app folder&gt;\EventsFilters\&lt;name&gt;.xml, creating the folder if needed. Predicates
	''' are copied into EventFilter objects and written with BinaryFormatter, so the .xml extension
	''' does not mean XML content. LoadEventsFilter reads the same path and format back.
	''' </summary>
	Public Sub SaveEventFilter(FilterFile As String)
		Try
			Dim EventsFiltersFolder As String

			If IsValidFileNameOrPath(FilterFile) Then
				EventsFiltersFolder = String.Format("{0}\EventsFilters", My.Application.Info.DirectoryPath)
				If Not Directory.Exists(EventsFiltersFolder) Then Directory.CreateDirectory(EventsFiltersFolder)
				FilterFile = String.Format("{0}\{1}.xml", EventsFiltersFolder, FilterFile)
				If File.Exists(FilterFile) Then
					If MsgBox(My.Resources.FilterExistsOverwrite, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
						' The old file is deleted before writing because FileMode.OpenOrCreate
						' does not truncate. Writing a shorter list over a longer one would
						' otherwise leave stale trailing bytes after the new data.
						File.Delete(FilterFile)
					Else
						Return
					End If
				End If

				Dim lstFilters As New List(Of EventFilter)
				' Only these four columns are saved, so filters on any other column are lost. Each
				' entry records its ColumnName so LoadEventsFilter can put the predicate back on
				' the same column.
				For Each pred In sfdgvEvents.Columns("colDevice").FilterPredicates
					lstFilters.Add(New EventFilter() With {.ColumnName = "colDevice", .FilterBehavior = pred.FilterBehavior, .FilterMode = pred.FilterMode, .FilterType = pred.FilterType, .FilterValue = pred.FilterValue, .IsCaseSensitive = pred.IsCaseSensitive, .PredicateType = pred.PredicateType})
				Next
				For Each pred In sfdgvEvents.Columns("colEvent").FilterPredicates
					lstFilters.Add(New EventFilter() With {.ColumnName = "colEvent", .FilterBehavior = pred.FilterBehavior, .FilterMode = pred.FilterMode, .FilterType = pred.FilterType, .FilterValue = pred.FilterValue, .IsCaseSensitive = pred.IsCaseSensitive, .PredicateType = pred.PredicateType})
				Next
				For Each pred In sfdgvEvents.Columns("colUser").FilterPredicates
					lstFilters.Add(New EventFilter() With {.ColumnName = "colUser", .FilterBehavior = pred.FilterBehavior, .FilterMode = pred.FilterMode, .FilterType = pred.FilterType, .FilterValue = pred.FilterValue, .IsCaseSensitive = pred.IsCaseSensitive, .PredicateType = pred.PredicateType})
				Next
				For Each pred In sfdgvEvents.Columns("colID").FilterPredicates
					lstFilters.Add(New EventFilter() With {.ColumnName = "colID", .FilterBehavior = pred.FilterBehavior, .FilterMode = pred.FilterMode, .FilterType = pred.FilterType, .FilterValue = pred.FilterValue, .IsCaseSensitive = pred.IsCaseSensitive, .PredicateType = pred.PredicateType})
				Next

				Using fsFilter As New FileStream(FilterFile, FileMode.OpenOrCreate)
					Dim bfFormatter As New BinaryFormatter
					bfFormatter.Serialize(fsFilter, lstFilters)
				End Using

				MsgBox(My.Resources.EventFilterSaved)
			Else
				MsgBox(My.Resources.InvalidFileName)
			End If
		Catch ex As Exception
			' Any failure, including an invalid name pattern or I/O error, is written to the event
			' table instead of being shown to the operator.
			subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, "frmMain", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
		End Try
	End Sub

	Private Sub tsmiLoadEventsFilter_Click(sender As Object, e As EventArgs) Handles tsmiLoadEventsFilter.Click
		Dim frm As New frmLoadEventFilter
		If frm.ShowDialog(Me) = DialogResult.OK Then
			Try
				' Pressing OK with nothing selected loads nothing.
				If frm.ListFilters.SelectedIndex < 0 Then Return
				' The list text is used as the bare filter name. LoadEventsFilter adds the
				' EventsFilters folder and the .xml extension.
				LoadEventsFilter(frm.ListFilters.Text)
			Catch ex As Exception
				subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, "frmMain", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
			End Try
		End If
	End Sub

	Public Sub LoadEventsFilter(FilterFile As String)
		Try
			Dim LoadedFilters As New List(Of EventFilter)
			' Uses the same path scheme as SaveEventFilter. A missing file throws here, before any
			' filter is touched.
			Using infile As New FileStream(String.Format("{0}\EventsFilters\{1}.xml", My.Application.Info.DirectoryPath, FilterFile), FileMode.Open)
				Dim bf As New BinaryFormatter
				LoadedFilters = bf.Deserialize(infile)
			End Using

			' Existing filters are cleared only after deserialization succeeds, so an unreadable
			' file leaves the grid's current filters in place.
			sfdgvEvents.ClearFilters()

			For Each LoadedFilter As EventFilter In LoadedFilters
				Dim Pred As New FilterPredicate() With {.FilterBehavior = LoadedFilter.FilterBehavior, .FilterMode = LoadedFilter.FilterMode, .FilterType = LoadedFilter.FilterType, .FilterValue = LoadedFilter.FilterValue, .IsCaseSensitive = LoadedFilter.IsCaseSensitive, .PredicateType = LoadedFilter.PredicateType}
				' If a saved column name no longer exists, the error is logged. Predicates already
				' added before that entry stay applied.
				sfdgvEvents.Columns(LoadedFilter.ColumnName).FilterPredicates.Add(Pred)
			Next
		Catch ex As Exception
			subAddEventToTable(Now(), MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, "frmMain", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
		End Try
	End Sub

	Private Sub tsmiDeleteEvents_Click(sender As Object, e As EventArgs) Handles tsmiDeleteEvents.Click
		Dim frm As New frmDeleteEvents
		frm.Show()
	End Sub

	Private Sub tsmiBackupDatabase_Click(sender As Object, e As EventArgs) Handles tsmiBackupDatabase.Click
		Dim frm As New frmBackupDatabase
		frm.Show()
	End Sub

	Private Sub mnuWiegand_Click(sender As Object, e As EventArgs) Handles tsmiWiegand.Click
		frmWiegand.Show()
	End Sub

	Private Sub tsmiSystem_Parameters_Click(sender As Object, e As EventArgs) Handles tsmiSystem_Parameters.Click
		frmSistemParameters.Show(Me)
	End Sub

	Private Sub WebReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiWebReport.Click
		Try
			' The current language number is passed as the command-line argument. Failures to
			' start the process are ignored without notice.
			System.Diagnostics.Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "WebServerManager.exe"), gstrLanguageNumber)
		Catch
		End Try
	End Sub

	Private Sub tsmiAutomaticFireReportPrinting_Click(sender As Object, e As EventArgs) Handles tsmiAutomaticFireReportPrinting.Click
		' Does nothing while frmFirePrint is already visible. Otherwise it sends 222, 101 and
		' opens the window only if the send succeeds.
		If Not frmFirePrint.Visible Then
			glistMessageForServer.Clear()
			glistMessageForServer.Add(222)
			glistMessageForServer.Add(101)

			If Not frmKomunikacija.fnSendCommandToServer() Then
				Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
				frmNotification.Show()
			Else
				frmFirePrint.Show(Me)
			End If
		End If
	End Sub

	Private Sub tsmiTASettings_Click(sender As Object, e As EventArgs) Handles tsmiScheduled_Tasks.Click
		' The menu item is disabled before frmTasks opens, so repeated clicks cannot queue further
		' Show calls.
		tsmiScheduled_Tasks.Enabled = False
		frmTasks.Show(Me)
	End Sub

	Private Sub MailSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiMailSettings.Click
		Dim Frm As New frmMailSettings
		Frm.Show(Me)
	End Sub

	Private Sub tsmiImportExport_Click(sender As Object, e As EventArgs) Handles tsmiImport.Click
		Dim od As New OpenFileDialog
		od.Title = My.Resources.SelectExcelForImport
		od.Filter = "Excel Files(*.xls;*.xlsx)|*.xls;*.xlsx"
		od.Multiselect = False
		If od.ShowDialog() = DialogResult.OK Then
			' The user tree is disabled and the chosen path is handed to frmImport through its
			' field before Show, so the form sees the path when it loads.
			tvUsers.Enabled = False
			frmImport.strFilePath = od.FileName
			frmImport.Show(Me)
		End If
	End Sub

	''' <summary>
	''' Exports users to Excel. template.xls is copied to a time-stamped file in the chosen folder,
	''' opened through the ACE OLE DB provider, filled with one row per user and written back with
	''' the adapter's Update.
	''' </summary>
	Private Sub tsmiExport_Click(sender As Object, e As EventArgs) Handles tsmiExport.Click
		Dim olecon As New OleDbConnection
		Dim oDataAdapter As New OleDbDataAdapter
		Dim PathSource As String = My.Application.Info.DirectoryPath & "\template.xls"

		Dim fbDialog As New FolderBrowserDialog
		fbDialog.Description = My.Resources.frmMain_tsmiExport_Text & ":" & vbCrLf & My.Resources.export_poraka1
		If fbDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
			' Date and time parts are not zero-padded, so single-digit values appear as one digit.
			' Two exports in the same second produce the same name, and the copy below then fails.
			Dim PathDestination As String = fbDialog.SelectedPath & "\Export_" & Now.Day.ToString & "_" & Now.Month.ToString & "_" & Now.Year.ToString & " - " & Now.Hour.ToString & "h" & Now.Minute.ToString & "m" & Now.Second.ToString & "s.xls"
			Try
				' File.Copy without overwrite throws if the destination exists or the template is
				' missing. The operator is notified and nothing is exported.
				System.IO.File.Copy(PathSource, PathDestination)
			Catch ex As Exception
				Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.export_poraka2 & vbCrLf & My.Resources.export_poraka3, NotificationDialogType.OK, False, Nothing)
				frmNotification.Show()
				Return
			End Try

			Dim dtSheet As New DataTable
			olecon.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PathDestination & _
						";Extended Properties='Excel 12.0 Xml;HDR=YES';"
			'definisi ADO NET klase
			subSetdaExcel(oDataAdapter, olecon)
			'prelivanje u datatable
			oDataAdapter.Fill(dtSheet)
			' sDepId is reused as the lookup key for department, access level and workgroup.
			' tDefaultWorkgroup holds the ID type index.
			Dim sDepId As String = "0"
			Dim tDefaultWorkgroup As Integer = 0
			For Each dtRow As DataRow In gdtUsers.Rows()
				' Rows whose FCard is not 0 are skipped.
				If CInt(dtRow.Item("FCard")) = 0 Then 'ne ubacuj usere tipa (.....)
					Dim newRow As DataRow = dtSheet.NewRow()
					' Each CheckBox in frmImport.gbSelection maps one field. Its Tag is the sheet
					' column, and its Name without the first three characters is the gdtUsers
					' column, e.g. "chbEmail" reads "Email". The Checked state is not read here.
					For Each ctrl As CheckBox In frmImport.gbSelection.Controls()
						Select Case ctrl.Tag.ToString
							Case "Department"
								' A DBNull id becomes "0". The id is then matched against RedBr,
								' and the Name of the first match is written, or an empty string
								' if none matches.
								If IsDBNull(dtRow(ctrl.Name.Remove(0, 3))) Then
									sDepId = "0"
								Else
									sDepId = dtRow(ctrl.Name.Remove(0, 3)).ToString
								End If
								Dim drFoundRows As DataRow() = gdtDepartments.Select("RedBr = " & sDepId)
								If Not IsNothing(drFoundRows) Then
									If drFoundRows.Length > 0 Then
										newRow(ctrl.Tag.ToString) = drFoundRows(0).Item("Name").ToString
									Else
										newRow(ctrl.Tag.ToString) = ""
									End If
								Else
									newRow(ctrl.Tag.ToString) = ""
								End If
							Case "Access Level"
								If IsDBNull(dtRow(ctrl.Name.Remove(0, 3))) Then
									sDepId = "0"
								Else
									sDepId = dtRow(ctrl.Name.Remove(0, 3)).ToString
								End If
								Dim drFoundRows As DataRow() = gdtAL.Select("RedBr = " & sDepId)
								If Not IsNothing(drFoundRows) Then
									If drFoundRows.Length > 0 Then
										newRow(ctrl.Tag.ToString) = drFoundRows(0).Item("Name").ToString
									Else
										newRow(ctrl.Tag.ToString) = ""
									End If
								Else
									newRow(ctrl.Tag.ToString) = ""
								End If
							Case "Workgroup"
								If IsDBNull(dtRow(ctrl.Name.Remove(0, 3))) Then
									sDepId = "0"
								Else
									sDepId = dtRow(ctrl.Name.Remove(0, 3)).ToString
								End If
								Dim drFoundRows As DataRow() = gdtWorkgroups.Select("RedBr = " & sDepId)
								If Not IsNothing(drFoundRows) Then
									If drFoundRows.Length > 0 Then
										newRow(ctrl.Tag.ToString) = drFoundRows(0).Item("Name").ToString
									Else
										newRow(ctrl.Tag.ToString) = ""
									End If
								Else
									newRow(ctrl.Tag.ToString) = ""
								End If
							Case "Valid From", "Valid Until"
								' Dates are written day/month without padding using the invariant
								' culture, so output does not depend on the machine's regional
								' settings.
								newRow(ctrl.Tag.ToString) = CDate(dtRow(ctrl.Name.Remove(0, 3))).ToString("d/M/yyyy HH:mm", CultureInfo.InvariantCulture)
							Case "ID"
								' The ID is split into two 16-bit halves for the site code and
								' user code columns. For example, ID 65541 gives site code 65541
								' >> 16 = 1 and user code 65541 And &HFFFF = 5.
								newRow(frmImport.chbID.Tag.ToString) = dtRow(frmImport.chbID.Name.Remove(0, 3)).ToString
								newRow(frmImport.chbSiteUserCode.Tag.ToString) = (CUInt(dtRow(frmImport.chbID.Name.Remove(0, 3)).ToString) >> 16).ToString
								newRow(frmImport.chbUserCode.Tag.ToString) = (CUInt(dtRow(frmImport.chbID.Name.Remove(0, 3)).ToString) And &HFFFF).ToString
							Case "ID_type", "ID_type1", "ID_type2", "ID_type3"
								tDefaultWorkgroup = CInt(dtRow(ctrl.Name.Remove(0, 3)))
								' An index past the end of gstrIDTypes_ENGLISH falls back to entry
								' 0.
								If tDefaultWorkgroup > gstrIDTypes_ENGLISH.Count - 1 Then tDefaultWorkgroup = 0
								newRow(ctrl.Tag.ToString) = gstrIDTypes_ENGLISH(tDefaultWorkgroup)
							Case "Site Code", "User Code"
								' filled together with the ID
							Case "Fingers"
								' Only finger slots with quality Q0..Q9 above 0 are written. Each
								' cell holds quality, CRC and template bytes, separated by
								' backslashes, with the bytes joined by "|".
								For i As Integer = 0 To 9 'Print fingers (templates)
									If CInt(dtRow.Item("Q" & i.ToString)) > 0 Then
										Dim bTemp() As Byte = CType(dtRow.Item("F" & i.ToString), Byte())
										Dim strCrcFinger = fnCRC_Finger(bTemp)
										newRow("F" & i.ToString) = dtRow.Item("Q" & i.ToString).ToString & "\" & strCrcFinger & "\" & String.Join("|", Array.ConvertAll(CType(dtRow.Item("F" & i.ToString), Byte()), New Converter(Of Byte, String)(AddressOf ConvertByteToString)))
									End If
								Next
							Case Else
								newRow(ctrl.Tag.ToString) = dtRow(ctrl.Name.Remove(0, 3)).ToString
						End Select

					Next
					dtSheet.Rows.Add(newRow)
				End If
			Next 'users
			' Update pushes the added rows into the copied workbook through the adapter prepared
			' by subSetdaExcel.
			oDataAdapter.Update(dtSheet)
			dtSheet = Nothing
			Dim frmNotification1 As New frmNotification(NotificationType.information, My.Resources.export_poraka4, NotificationDialogType.OK, False, Nothing)
			frmNotification1.Show()
		End If

	End Sub

	Private Sub tsmiExcelTemplate_Click(sender As Object, e As EventArgs) Handles tsmiExcelTemplate.Click
		Dim fbDialog As New FolderBrowserDialog
		Try
			fbDialog.Description = My.Resources.frmMain_tsmiExcelTemplate_Text & ":" & vbCrLf & My.Resources.export_poraka1
			If fbDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
				' An existing template.xls in the target folder is overwritten only after a Yes.
				If File.Exists(fbDialog.SelectedPath & "\template.xls") Then
					Dim frmNotification As New frmNotification(NotificationType.information, My.Resources.OverwriteFile, NotificationDialogType.Yes_No, False, Nothing)
					If frmNotification.ShowDialog = Windows.Forms.DialogResult.Yes Then
						System.IO.File.Copy(My.Application.Info.DirectoryPath & "\template.xls", fbDialog.SelectedPath & "\template.xls", True)
					Else
						Return
					End If
				Else
					System.IO.File.Copy(My.Application.Info.DirectoryPath & "\template.xls", fbDialog.SelectedPath & "\template.xls")
				End If
			End If
		Catch ex As Exception
			Dim frmNotification As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
			frmNotification.Show(Me)
			Return

		End Try
	End Sub

	Private Sub tsmiClientServerParameters_Click(sender As Object, e As EventArgs) Handles tsmiClientParameters.Click
		frmClientParameters.Show(Me)
	End Sub

	Private Sub tsmiServerTasks_Click(sender As Object, e As EventArgs) Handles tsmiPendingUpdates.Click
		' Sends 224, 53. The pending-updates window opens only when the send succeeds.
		glistMessageForServer.Clear()
		glistMessageForServer.Add(224)
		glistMessageForServer.Add(53)

		If frmKomunikacija.fnSendCommandToServer() Then
			frmPendingUpdates.Show(Me)
		Else
			Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
			frmNotification.Show()
		End If

	End Sub

	Private Sub tsmiServers_Click(sender As Object, e As EventArgs) Handles tsmiServers.Click
		Dim Frm As New frmServers
		Frm.Show(Me)
	End Sub

	Private Sub tsmiRestartServer_Click(sender As Object, e As EventArgs) Handles tsmiRestartServer.Click
		Dim frmNotification As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
		If frmNotification.ShowDialog() = DialogResult.Yes Then
			' Sent only after the operator confirms. Send failure is reported, success shows a
			' notice.
			glistMessageForServer.Clear()
			glistMessageForServer.Add(0)
			glistMessageForServer.Add(57)

			If frmKomunikacija.fnSendCommandToServer() Then
				Dim frmNotification2 As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
				frmNotification2.Show()
			Else
				Dim frmNotification3 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
				frmNotification3.Show()
			End If
		End If

	End Sub

	Private Sub tsmiScenarios_Click(sender As Object, e As EventArgs) Handles tsmiScenarios.Click
		Dim frm As New frmScenarios
		frm.Show(Me)
	End Sub

	Private Sub TsmiQRCode_Click(sender As Object, e As EventArgs) Handles TsmiQRCode.Click
		Dim frm As New frmQRCode
		frm.Show(Me)
	End Sub

	Private Sub tsmiMemoryStatusMainMenu_Click(sender As Object, e As EventArgs) Handles tsmiMemoryStatusMainMenu.Click
		frmReadersMemory.Show(Me)
	End Sub

	Private Sub DeleteExpiredUsersFromAllReadersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiDeleteExpiredUsersFromAllReaders.Click
		subDeleteExpiredUsersFromReader(0)
	End Sub

	Public Sub tsmiRunScenario_MouseDown(sender As Object, e As MouseEventArgs)
		If e.Button = Windows.Forms.MouseButtons.Left Then
			' A left press clears MouseMoved so that tsmiRunScenario_MouseUp can tell a plain
			' click from a drag.
			MouseMoved = False
		End If
	End Sub

	Public Sub tsmiRunScenario_MouseMove(sender As Object, e As MouseEventArgs)
		If e.Button = Windows.Forms.MouseButtons.Left Then
			' Any left-button movement counts as a drag, so MouseUp inside the item then skips
			' running the scenario.
			MouseMoved = True

			Try
				Dim ctrl As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
				Dim ItemDraged As ItemDraged = Nothing
				' The payload uses ScenarioNode, which tvSystem_ItemDrag does not offer, so
				' scenarios reach the toolbars only by dragging from this menu. tsLeft_DragDrop
				' creates the button, and its click handler sends the RedBr taken from Tag here.
				ItemDraged.ItemType = TreeHardware.ScenarioNode
				ItemDraged.ItemRedBr = CInt(ctrl.Tag)
				ItemDraged.ItemText = ctrl.Text
				ItemDraged.ItemImageKey = "Scenario"
				' DoDragDrop runs until the drop ends. A non-numeric Tag throws before it, and the
				' Catch ignores it.
				ctrl.DoDragDrop(ItemDraged, DragDropEffects.Copy)
			Catch
				' ignore this bc in sender is cell => we crought here
			End Try
		End If

	End Sub

End Class
