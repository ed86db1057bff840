' A settings dialog for client options: event grid limits, card number format, cache use, default
' card printer and event/user image height. The constructor sets localized captions and fills the
' image size list. Load copies the current globals and the installed printer names into the
' controls. The change button checks the two event limits, writes every value back to the globals
' and settings, resizes the main form's event image column, calls subUpdateIniFile and then
' closes.
Imports System.ComponentModel
Imports System.Drawing.Printing

Public Class frmClientParameters
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Text = My.Resources.frmClientParameters_this_Text
        Label3.Text = My.Resources.frmClientParameters_Label3_Text
        Label2.Text = My.Resources.frmClientParameters_Label2_Text
        chkCardFormat.Text = My.Resources.frmClientParameters_chkCardFormat_Text
        chkUseCache.Text = My.Resources.frmClientParameters_chkUseCache_Text
        lblDefaultCardPrinter.Text = My.Resources.frmClientParameters_lblDefaultCardPrinter_Text1
        cbShowEventImages.Text = My.Resources.ShowHardwareEventImage
        cbShowEventImages.Image = ilIkoni.Images("Door0220")
        cbShowUserImage.Text = My.Resources.ShowUserEventImage
        cbShowUserImage.Image = ilIkoni.Images("SingleUser")
        lblEventUserImagesize.Text = My.Resources.EventUserImageSize
        btnChange.Text = My.Resources.frmClientParameters_btnChange_Text
        ' Offers heights 28, 40, 52 … 460, which makes 37 entries.
        For i = 28 To 460 Step 12
            ComboBoxEventUserImageSize.Items.Add(i)
        Next
        ComboBoxEventUserImageSize.Text = My.Settings.EventUserImageHeigth.ToString
    End Sub

    Private Sub frmClientServerParameters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMaxEvents.Text = gintDgvEventsMax.ToString
        txtMinEvents.Text = gintDgvEventsMin.ToString
        ' Only format 1 leaves the box unchecked. On save a checked box writes 2, so any stored
        ' value other than 1 or 2 becomes 2.
        Select Case gintCardDisplayFormat
            Case 1 : chkCardFormat.Checked = False
            Case Else : chkCardFormat.Checked = True
        End Select
        chkUseCache.Checked = gblnUseCache
        'Populate the list of printers
        'https://msdn.microsoft.com/en-us/library/system.drawing.printing.printersettings.installedprinters(v=vs.110).aspx
        For Each item As String In PrinterSettings.InstalledPrinters
            comboCardPrinters.Items.Add(item)
        Next item
        comboCardPrinters.Text = gstrDefaultCardPrinter
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' Any failing step after the conversions is skipped and the next one still runs. A failed
        ' conversion gives the focus back to its box and nothing is saved.
        On Error Resume Next
        If txtMaxEvents.TextLength = 0 Then Me.ActiveControl = txtMaxEvents : Exit Sub
        If txtMinEvents.TextLength = 0 Then Me.ActiveControl = txtMinEvents : Exit Sub
        ' Typing is limited to digits, but a long number can exceed Integer range and pasted text
        ' is not filtered. CInt then sets Err, and the check below catches it.
        Dim intMax As Integer = CInt(txtMaxEvents.Text)
        If Err.Number <> 0 Then Me.ActiveControl = txtMaxEvents : Exit Sub
        Dim intMin As Integer = CInt(txtMinEvents.Text)
        If Err.Number <> 0 Then Me.ActiveControl = txtMinEvents : Exit Sub
        gintDgvEventsMax = intMax
        gintDgvEventsMin = intMin
        Select Case chkCardFormat.Checked
            Case True : gintCardDisplayFormat = 2
            Case Else : gintCardDisplayFormat = 1
        End Select
        gblnUseCache = chkUseCache.Checked
        gstrDefaultCardPrinter = comboCardPrinters.Text
        ' If the size text is not a number, the assignment is skipped. The setting keeps its old
        ' value and the remaining steps still run.
        My.Settings.EventUserImageHeigth = CInt(ComboBoxEventUserImageSize.Text)
        ' Keeps the column width at 124/148 of the image height, rounded. For example, a height of
        ' 28 gives 124*28/148 = 23.46, plus 0.5 is 23.96, which CInt turns into 24.
        frmMain.sfdgvEvents.Columns("colEventImage").Width = CInt(0.5 + (124 * My.Settings.EventUserImageHeigth / 148))
        Call subUpdateIniFile()
        Close()
    End Sub

    Private Sub txtUser_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub txtPassword_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub txtMaxEvents_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMaxEvents.KeyPress, txtMinEvents.KeyPress
        ' Accepts only codes 48–57 ('0'–'9') and backspace, so minus signs and decimals cannot be
        ' typed.
        Select Case AscW(e.KeyChar)
            Case 48 To 57, Keys.Back
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "clientparameters.html")
        Catch ex As Exception
            ' A missing or failing help file shows its message in a non-modal notification, and
            ' the dialog stays open.
            Dim notification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            notification.Show()
        End Try
    End Sub

    Private Sub cbShowUserImage_CheckedChanged(sender As Object, e As EventArgs) Handles cbShowUserImage.CheckedChanged
        ' The size list can only be chosen while user images are shown.
        ComboBoxEventUserImageSize.Enabled = cbShowUserImage.Checked
    End Sub
End Class
