' Lets the user review and change evacuation-report settings: whether reports print and on which
' printers, the report language, whether and where reports are saved and in what file type, and
' whether they are mailed and to whom. The constructor sets localized captions and fills the
' language and file-type lists, and Load then reads stored values from the gdtSistem rows, looked
' up by Parameter. The Change and Test buttons share subSendChangesToServer, which checks the
' inputs and packs every setting into glistMessageForServer in a fixed sequence. It sends the
' message through frmKomunikacija and closes the form only when sending succeeds.
Imports System.Reflection
Public Class frmFirePrint
    ''' <summary>
    ''' Shown at the start of Load; if it is still visible when this form closes, FormClosing
    ''' enables its close timer.
    ''' </summary>
    Friend frmLoadingPrinters As New frmLoading

    ''' <summary>
    ''' Form-level loop counter, reused by the loops in the constructor and in
    ''' subSendChangesToServer.
    ''' </summary>
    Dim X As Integer
    Private Sub frmFirePrint_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.frmLoadingPrinters.Visible Then
            Me.frmLoadingPrinters.tmrCloseForm.Enabled = True
        End If
    End Sub
    
    Public Sub New()

        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Text = My.Resources.frmFirePrint_this_Text
            Me.checkEnablePrint.Text = My.Resources.frmFirePrint_checkEnablePrint_Text
            Me.lblLanguage.Text = My.Resources.frmFirePrint_lblLanguage_Text
            Me.lblImportant.Text = My.Resources.frmFirePrint_lblImportant_Text
            Me.EnablePrint.HeaderText = My.Resources.frmFirePrint_EnablePrint_HeaderText
            Me.Printer.HeaderText = My.Resources.frmFirePrint_Printer_HeaderText

            Me.chbSaveReport.Text = My.Resources.Tasks3
            Me.lblSaveInfo.Text = My.Resources.FireReportFolder
            Me.btnBrowse.Text = My.Resources.frmFirmwareUpdate_btnBrowse_Text
            Me.lblSaveAs.Text = My.Resources.frmTasks_lblFileType_Text
            Me.btnChange.Text = My.Resources.frmFirePrint_btnChange_Text
            Me.btnTest.Text = My.Resources.frmFirePrint_btnTest_Text

            Me.checkSendMail.Text = My.Resources.SendMailTo
            Me.lblMailHelp.Text = My.Resources.MailToMany
            Me.btnMailServerSettings.Text = My.Resources.frmMailSettings_gbMailSettings_Text


            ' Starts at index 1, so entry 0 of gstrLanguageFull is never offered; with a length of
            ' 4, items 1 to 3 are added.
            For X = 1 To gstrLanguageFull.Length - 1
                Me.cbLanguage.Items.Add(gstrLanguageFull(X))
            Next
            ' Preselects the current language by its text; Load may replace it with the stored
            ' report language.
            Me.cbLanguage.Text = gstrLanguageFull(gstrLanguageNumber)

            Dim dtTemp As New System.Data.DataTable
            dtTemp.Columns.Add("RedBr", Type.GetType("System.Int32"))
            dtTemp.Columns.Add("FileType", Type.GetType("System.String"))
            ' Keying on RedBr lets Load and subSendChangesToServer treat SelectedValue as the
            ' integer 1 to 15.
            dtTemp.PrimaryKey = New DataColumn() {dtTemp.Columns("RedBr")}

            For X = 1 To 15
                Dim dtRow As DataRow = dtTemp.NewRow
                dtRow.Item("RedBr") = X
                ' Looks up the resource keys Export1 to Export15; a missing key leaves that row's
                ' display text empty.
                dtRow.Item("FileType") = My.Resources.ResourceManager.GetString("Export" + X.ToString)


                dtTemp.Rows.Add(dtRow)
            Next
            dtTemp.AcceptChanges()

            ' Once bound, the combo shows FileType, and SelectedValue returns the matching RedBr.
            Me.cbSaveAs.DataSource = dtTemp
            Me.cbSaveAs.DisplayMember = "FileType"
            Me.cbSaveAs.ValueMember = "RedBr"
        Catch ex As Exception
            ' Any setup error is logged to the event table and the form still opens, possibly with
            ' lists left unfilled.
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub frmFirePrint_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.frmLoadingPrinters.Show()

            Me.dgvPrinters.Rows.Clear()
            ' First throws if there is no ShowFireReport row; the catch then logs it and skips all
            ' the settings below.
            Me.checkEnablePrint.Checked = CBool(gdtSistem.Select("Parameter = 'ShowFireReport'").First.Item("Value1"))

            Dim dr As DataRow = gdtSistem.Select("Parameter = 'EvacuationReportLang'").FirstOrDefault
            ' Value1 holds an index into gstrLanguageFull, not the language text.
            If Not IsNothing(dr) Then Me.cbLanguage.Text = gstrLanguageFull(CInt(dr.Item("Value1")))

            dr = gdtSistem.Select("Parameter = 'EvacuationRepSave'").FirstOrDefault
            If Not IsNothing(dr) Then
                Me.chbSaveReport.Checked = CBool(dr.Item("Value1"))
            Else
                Me.chbSaveReport.Checked = False
            End If

            ' The folder can only be edited or browsed when the server address is the loopback
            ' 127.0.0.1.
            Me.btnBrowse.Enabled = gstrServerIPAddress = "127.0.0.1"
            Me.txtSaveToFolder.Enabled = Me.btnBrowse.Enabled

            dr = gdtSistem.Select("Parameter = 'EvacuationRepSaveAs'").FirstOrDefault
            If Not IsNothing(dr) Then
                Me.cbSaveAs.SelectedValue = CInt(dr.Item("Value1"))
            Else
                ' With no stored row, file type 5 is preselected.
                Me.cbSaveAs.SelectedValue = 5
            End If

            dr = gdtSistem.Select("Parameter = 'EvacuationRepSaveTo'").FirstOrDefault
            If Not IsNothing(dr) Then
                ' A stored empty path falls back to "Saved Reports" under the application folder;
                ' a missing row gets that default only for the loopback server.
                If dr.Item("Value1").ToString = "" Then
                    Me.txtSaveToFolder.Text = My.Application.Info.DirectoryPath + "\Saved Reports"
                Else
                    Me.txtSaveToFolder.Text = dr.Item("Value1").ToString
                End If
            Else
                If gstrServerIPAddress = "127.0.0.1" Then
                    Me.txtSaveToFolder.Text = My.Application.Info.DirectoryPath + "\Saved Reports"
                End If
            End If

            dr = gdtSistem.Select("Parameter = 'EvacRepSendMail'").FirstOrDefault
            If Not IsNothing(dr) Then
                Me.checkSendMail.Checked = CBool(dr.Item("Value1"))
            Else
                Me.checkSendMail.Checked = False
            End If
            dr = gdtSistem.Select("Parameter = 'EvacRepMailTo'").FirstOrDefault
            If IsNothing(dr) Then
                Me.txtMailRecipients.Text = ""
            Else
                Me.txtMailRecipients.Text = dr.Item("Value1").ToString
            End If
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub checkEnablePrint_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkEnablePrint.CheckedChanged
        ' Printer choices can only be edited while printing is enabled.
        Me.dgvPrinters.Enabled = Me.checkEnablePrint.Checked
    End Sub

    Private Sub btnChange_Click(sender As Object, e As System.EventArgs) Handles btnChange.Click
        Call subSendChangesToServer(False)
    End Sub

    Private Sub btnTest_Click(sender As Object, e As System.EventArgs) Handles btnTest.Click
        Call subSendChangesToServer(True)
    End Sub
    ''' <summary>
    ''' Shared by Change (False) and Test (True); the flag is sent to the server as one of the
    ''' message fields.
    ''' </summary>
    Private Sub subSendChangesToServer(blnSaveAndTest As Boolean)
        Try
            If Me.chbSaveReport.Checked Then
                ' Saving needs a non-blank folder; otherwise focus moves to Browse and nothing is
                ' sent, with no message shown.
                If Me.txtSaveToFolder.TextLength = 0 OrElse Me.txtSaveToFolder.Text.TrimEnd = "" Then
                    Me.ActiveControl = Me.btnBrowse
                    Exit Sub
                End If
            End If

            Me.txtMailRecipients.Text = Replace(Me.txtMailRecipients.Text, " ", "")
            Me.txtMailRecipients.Text = Replace(Me.txtMailRecipients.Text, ";", ",")
            If Me.checkSendMail.Checked AndAlso Not fnCheckMailAddresses(Me.txtMailRecipients.Text) Then
                Me.ActiveControl = Me.txtMailRecipients
                Exit Sub
            End If

            ' Fields go in this fixed sequence: 222, 2, the enable flag, the test flag, the
            ' language byte, a length-prefixed compressed printer table, the save flag, the
            ' file-type byte, a length-prefixed path, the mail flag and length-prefixed
            ' recipients. Any reordering must match whatever reads the message.
            glistMessageForServer.Clear()
            'Zapis
            glistMessageForServer.Add(222)
            'Tip
            glistMessageForServer.Add(2)
            'Enable / Disable
            glistMessageForServer.Add(Me.checkEnablePrint.Checked)
            'Blnsaveandtest
            glistMessageForServer.Add(blnSaveAndTest)
            'Language
            Dim bytTemp As Byte = 1
            ' If no entry matches the combo text, language 1 is sent.
            For X = 1 To gstrLanguageFull.Length - 1
                If Me.cbLanguage.Text = gstrLanguageFull(X) Then
                    bytTemp = CByte(X)
                    Exit For
                End If
            Next
            glistMessageForServer.Add(bytTemp)

            'Printers
            Dim dtPrinters As System.Data.DataTable = gdtPrinters.Clone
            For rowIndex As Integer = 0 To Me.dgvPrinters.Rows.Count - 1
                ' Column 0 is the tick box and column 1 the printer name; only ticked rows are
                ' sent, each with RedBr 0.
                If Me.dgvPrinters.Item(0, rowIndex).Value Then
                    Dim dr As DataRow = dtPrinters.NewRow
                    dr("Printer") = Me.dgvPrinters.Item(1, rowIndex).Value.ToString
                    dr("Fire") = CBool(Me.dgvPrinters.Item(0, rowIndex).Value)
                    dr("RedBr") = 0
                    dtPrinters.Rows.Add(dr)
                End If
            Next
            dtPrinters.AcceptChanges()
            Dim bytCompressedArray As Byte() = fnSerializeAndCompressDATATABLE(dtPrinters)
            ' GetBytes of an Integer yields a 4-byte prefix in the machine's byte order; for 300
            ' bytes on a little-endian machine it is 2C 01 00 00.
            glistMessageForServer.AddRange(BitConverter.GetBytes(bytCompressedArray.Length))
            glistMessageForServer.AddRange(bytCompressedArray)

            glistMessageForServer.Add(Me.chbSaveReport.Checked)
            ' The file type fits one byte because its values run from 1 to 15.
            glistMessageForServer.Add(CByte(Me.cbSaveAs.SelectedValue))
            ' The path is sent as UTF-8 with a 4-byte length, so "C:\R" becomes 04 00 00 00
            ' followed by 4 bytes.
            Dim bytPath As Byte() = System.Text.Encoding.UTF8.GetBytes(Me.txtSaveToFolder.Text)
            glistMessageForServer.AddRange(BitConverter.GetBytes(bytPath.Length))
            glistMessageForServer.AddRange(bytPath)

            'Send mail
            glistMessageForServer.Add(Me.checkSendMail.Checked)
            Dim bytMailBody As Byte() = System.Text.Encoding.UTF8.GetBytes(Me.txtMailRecipients.Text)
            glistMessageForServer.AddRange(BitConverter.GetBytes(bytMailBody.Length))
            glistMessageForServer.AddRange(bytMailBody)

            ' On a send failure the form stays open behind an error notification, so the user can
            ' retry.
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim frmPoruka As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmPoruka.Show()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim dialog As New FolderBrowserDialog
            ' The dialog starts in the default report folder rather than in the current text box
            ' value.
            dialog.SelectedPath = My.Application.Info.DirectoryPath + "\Saved Reports\"
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtSaveToFolder.Text = dialog.SelectedPath
            End If
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the help file at the topic for automatic evacuation report printing.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "automaticevacuationreportprinting.html")
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub checkSendMail_CheckedChanged(sender As Object, e As EventArgs) Handles checkSendMail.CheckedChanged
        ' Recipients can only be edited while sending mail is checked.
        Me.txtMailRecipients.Enabled = Me.checkSendMail.Checked
    End Sub

    Private Sub btnMailServerSettings_Click(sender As Object, e As EventArgs) Handles btnMailServerSettings.Click
        Dim frmMail As New frmMailSettings
        ' Opened modeless and owned by this form.
        frmMail.Show(Me)
    End Sub
End Class
