Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports Newtonsoft.Json

''' <summary>
''' Dialog for adding or editing one video system record. RedBr decides the mode: 0 means a new
''' entry, and any other value is the key of an existing row in gdtVideoSystems. Saving does not
''' write to the local table. Instead it serializes a built row and sends it to the server through
''' glistMessageForServer. The online check contacts the device directly, using the address, ports
''' and credentials currently typed into the form.
''' </summary>
Public Class frmVideoSystem
    ''' <summary>
    ''' Key of the record being edited, or 0 in add mode. It is set only in the constructor, and
    ''' btnSave_Click, comboType and btnDemo all branch on it.
    ''' </summary>
    Private RedBr As Integer = 0
    ''' <summary>
    ''' Original row found by key in edit mode. It stays Nothing in add mode. btnSave_Click copies
    ''' it as the base of the outgoing row and compares against it to detect changes.
    ''' </summary>
    Private rowVS As DataRow
    ''' <summary>
    ''' Scratch holder for the character code in the port KeyPress handler.
    ''' </summary>
    Private z As Integer

    ''' <summary>
    ''' VideoSystemRedBr selects the mode. Pass 0 for a new record, or an existing RedBr to load
    ''' that row's values into the controls.
    ''' </summary>
    Public Sub New(ByVal VideoSystemRedBr As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        RedBr = VideoSystemRedBr
        ' Any exception while filling the form is logged through subAddEventToTable rather than
        ' shown, so the form may open partly filled.
        Try
            Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\Ikoni\VideoSystem.ico")
            lblName.Text = My.Resources.Name
            lblIP.Text = My.Resources.frmServers_lblIP_Text
            lblPort.Text = "HTTP " & My.Resources.frmPortal_Label3_Text
            lblHTTPSPort.Text = "HTTPS " & My.Resources.frmPortal_Label3_Text
            CheckBoxEnableHTTPS.Text = My.Resources.frmFI_lblEnable_Text
            lblUser.Text = My.Resources.frmUsers_lblUserName_Text
            lblPassword.Text = My.Resources.frmLogin_PasswordLabel_Text
            lblType.Text = My.Resources.Type
            lblTZ.Text = My.Resources.TimeZone
            btnDemo.Text = My.Resources.Demo
            lblLanguage.Text = My.Resources.frmTasks_lblLanguage_Text
            btnCheckOnline.Text = My.Resources.PingVideoSystem
            btnSave.Text = My.Resources.Save
            btnCancel.Text = My.Resources.frmFirmwareUpdate_btnCancel_Text
            ' The time zone list binds ValueMember to ID. SelectedValue is therefore the
            ' TimeZoneInfo id string saved in the TimeZone column, while Text shows the display
            ' name.
            comboTZ.DataSource = glistTimeZones
            comboTZ.DisplayMember = "DisplayName"
            comboTZ.ValueMember = "ID"
            ' The type combo holds the enum names as plain strings. Every later use turns the text
            ' back into the enum with Enum.Parse, so the items must stay exactly the enum names.
            For Each element As String In [Enum].GetNames(GetType(VideoSystemTypes))
                comboType.Items.Add(element)
            Next
            ComboLanguage.DataSource = New BindingSource(glistLanguages, Nothing)
            ' In add mode the defaults are the local time zone, the first enum type and the
            ' application's current language.
            If RedBr = 0 Then
                Me.Text = My.Resources.AddNewVideoSystem
                comboTZ.Text = TimeZoneInfo.Local.DisplayName()
                ' Setting SelectedIndex fires comboType_SelectedIndexChanged, which sets btnDemo
                ' and the language controls for that type before the constructor continues.
                comboType.SelectedIndex = 0
                ComboLanguage.SelectedValue = CByte(gstrLanguageNumber)
            Else
                ' Rows.Find searches by the table's primary key and returns Nothing when no row
                ' matches, which leads to the not-found branch.
                rowVS = gdtVideoSystems.Rows.Find(RedBr)
                If Not rowVS Is Nothing Then
                    Me.Text = rowVS("Name").ToString
                    txtName.Text = Me.Text
                    txtIP.Text = rowVS("IP").ToString
                    txtPort.Text = rowVS("Port").ToString
                    txtHTTPSPort.Text = rowVS("HTTPSPort").ToString
                    ' HTTPS counts as enabled when the stored HTTPS port is anything but "0".
                    ' Saving writes 0 when the box is unchecked, so the two stay in step.
                    CheckBoxEnableHTTPS.Checked = txtHTTPSPort.Text <> "0"
                    txtUser.Text = rowVS("VLogin").ToString
                    txtPassword.Text = rowVS("VPassword").ToString
                    comboType.Text = [Enum].GetName(GetType(VideoSystemTypes), CInt(rowVS("SType")))
                    ' The stored id is turned back into a display name, because the combo is
                    ' matched by Text here rather than by SelectedValue.
                    comboTZ.Text = TimeZoneInfo.FindSystemTimeZoneById(rowVS("TimeZone").ToString).DisplayName()
                    ComboLanguage.SelectedValue = CByte(rowVS("LanguageX"))
                Else
                    Dim frmNot = New frmNotification(NotificationType.error, My.Resources.ServerRecordNotFound, NotificationDialogType.OK, False, Nothing)
                    frmNot.Show()
                    ' The row could not be found, so the user is told and the form closes without
                    ' loading data.
                    Me.Close()
                End If
            End If
            ' This runs after the type selection above and so overrides what the type handler set:
            ' the demo button is shown only in add mode.
            btnDemo.Visible = RedBr = 0
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' fnCheckNameBoxKeypress decides which characters are rejected from the name box, and its
        ' True result suppresses the key.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub
    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress, txtHTTPSPort.KeyPress
        z = AscW(e.KeyChar)
        ' Only digits (codes 48 to 57) and backspace (8) get through. For example '5' is 53 and is
        ' accepted, while 'a' is 97 and is dropped. This keeps CInt in CheckVSData working on
        ' digit strings.
        e.Handled = Not ((z > 47 And z < 58) Or z = 8)
    End Sub
    Private Sub CheckBoxEnableHTTPS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnableHTTPS.CheckedChanged
        ' The HTTPS port is editable only while HTTPS is enabled. CheckVSData also checks that
        ' port only when the box is checked.
        txtHTTPSPort.Enabled = CheckBoxEnableHTTPS.Checked
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the topic inside the help file. A failure, such as a missing file, is shown as
            ' an information notice instead of being thrown.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "addingavms.html")
        Catch ex As Exception
            Dim frmNot As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frmNot.Show()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Checks run in a fixed order: name present, name unique, then CheckVSData for address
            ' and ports. Each check stops at the first failure and puts focus on the offending
            ' box.
            If txtName.TextLength = 0 Then
                Dim frmNot = New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
                Me.ActiveControl = txtName
                Exit Sub
            End If
            If RedBr = 0 Then
                ' Single quotes are doubled so the name is safe inside the DataTable.Select
                ' filter. For example O'Neil becomes 'O''Neil'.
                If gdtVideoSystems.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
                    Dim frmNot = New frmNotification(NotificationType.error, My.Resources.DuplicateName, NotificationDialogType.OK, False, Nothing)
                    frmNot.Show()
                    Me.ActiveControl = txtName
                    Exit Sub
                End If
            Else
                ' In edit mode the record's own RedBr is excluded, so keeping an unchanged name is
                ' not reported as a duplicate.
                If gdtVideoSystems.Select("(Name = '" & txtName.Text.Replace("'", "''") & "') AND (RedBr <> " & RedBr.ToString & ")").Count > 0 Then
                    Dim frmNot = New frmNotification(NotificationType.error, My.Resources.DuplicateName, NotificationDialogType.OK, False, Nothing)
                    frmNot.Show()
                    Me.ActiveControl = txtName
                    Exit Sub
                End If
            End If
            If Not CheckVSData() Then Exit Sub
            ' NewRow gives a row with the table's schema that is never added to the table. It only
            ' carries the values to be serialized.
            Dim row As DataRow = gdtVideoSystems.NewRow
            If RedBr = 0 Then
                row("RedBr") = 0
            Else
                ' Copying the original ItemArray keeps every column the form does not edit, so
                ' only the fields below are overwritten.
                row.ItemArray = rowVS.ItemArray
            End If
            row("Name") = txtName.Text
            row("IP") = txtIP.Text
            row("Port") = CInt(txtPort.Text)
            ' When HTTPS is off, 0 is stored as the port. The constructor reads that 0 back as the
            ' box being unchecked.
            row("HTTPSPort") = If(CheckBoxEnableHTTPS.Checked, CInt(txtHTTPSPort.Text), 0)
            row("VLogin") = txtUser.Text
            row("VPassword") = txtPassword.Text
            ' The type is stored as the enum's integer value, parsed from the combo text.
            row("SType") = CInt([Enum].Parse(GetType(VideoSystemTypes), comboType.Text))
            row("TimeZone") = comboTZ.SelectedValue.ToString
            row("LanguageX") = ComboLanguage.SelectedValue
            If RedBr = 0 Then
                ' The outgoing message is rebuilt from scratch: 7, then 1 for a new row, then a
                ' two-byte length, then the compressed row bytes.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(7)
                glistMessageForServer.Add(1)
                Dim btRowBytes() As Byte = fnSerializeAndCompressDATAROW(row)
                If Not IsNothing(btRowBytes) Then
                    ' The length is written low byte first. For example 1000 bytes gives 232 and
                    ' then 3, since 3 × 256 + 232 = 1000.
                    glistMessageForServer.Add(btRowBytes.Count And 255)
                    glistMessageForServer.Add((btRowBytes.Count >> 8) And 255)
                    glistMessageForServer.AddRange(btRowBytes)
                    ' fnSendCommandToServer sends whatever is in glistMessageForServer. When it
                    ' reports False, a disconnection notice is shown, and the form still closes
                    ' below.
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim frmNot = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmNot.Show()
                    End If
                End If
            Else
                ' An update is sent only when fnHasChangesInDATAROW_PutNULLs reports a difference
                ' from the original row. Otherwise only a no-changes notice appears.
                If fnHasChangesInDATAROW_PutNULLs(rowVS, row) Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(7)
                    ' Same layout as the add message, with 2 in place of 1 to mark an update of an
                    ' existing row.
                    glistMessageForServer.Add(2)
                    Dim btRowBytes() As Byte = fnSerializeAndCompressDATAROW(row)
                    If Not IsNothing(btRowBytes) Then
                        glistMessageForServer.Add(btRowBytes.Count And 255)
                        glistMessageForServer.Add((btRowBytes.Count >> 8) And 255)
                        glistMessageForServer.AddRange(btRowBytes)
                        If Not frmKomunikacija.fnSendCommandToServer() Then
                            Dim frmNot = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            frmNot.Show()
                        End If
                    End If
                Else
                    Dim frmNot = New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    frmNot.Show()
                End If
            End If
            ' The form closes after any path that gets this far, including a failed send or a
            ' no-change result.
            Me.Close()
        Catch ex As Exception
            Dim frmNot As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.None, False, Nothing)
            frmNot.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Validates address and ports and returns False at the first problem, after notifying the user
    ''' and focusing that box. Both btnSave_Click and btnCheckOnline_Click depend on it.
    ''' </summary>
    Public Function CheckVSData() As Boolean
        Try
            If txtIP.TextLength = 0 Then
                Dim frmNot = New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
                Me.ActiveControl = txtIP
                Return False
            End If
            ' Ports must be between 1 and 65535. "0" and "70000" are both rejected. A digit string
            ' too long for an Integer makes CInt throw, which the Catch logs and turns into False.
            If txtPort.TextLength = 0 OrElse CInt(txtPort.Text) > 65535 OrElse CInt(txtPort.Text) = 0 Then
                Dim frmNot = New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
                Me.ActiveControl = txtPort
                Return False
            End If
            If CheckBoxEnableHTTPS.Checked AndAlso (txtHTTPSPort.TextLength = 0 OrElse CInt(txtHTTPSPort.Text) > 65535 OrElse CInt(txtHTTPSPort.Text) = 0) Then
                Dim frmNot = New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
                Me.ActiveControl = txtHTTPSPort
                Return False
            End If
            Return True
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Target for the ping JSON. The response's "error" key is renamed to "error1" before
    ''' deserializing, so it lands in this property.
    ''' </summary>
    Private Class PingAnswer
        Property error1 As String
        Property errorString As String
    End Class
    ''' <summary>
    ''' The three nested classes mirror the Response.Data nesting of the device-info JSON, so
    ''' JsonConvert can fill them directly.
    ''' </summary>
    Private Class UniviewDeviceInfo
        Property DeviceName As String
        Property DeviceModel As String
        Property SerialNumber As String
    End Class
    Private Class UniviewData
        Property Data As UniviewDeviceInfo
    End Class
    Private Class UniviewResponse
        Property Response As UniviewData
    End Class

    ''' <summary>
    ''' Tests the typed connection settings against the device, choosing the endpoint and
    ''' authentication by the selected type. The outcome is shown as a notification.
    ''' </summary>
    Private Sub btnCheckOnline_Click(sender As Object, e As EventArgs) Handles btnCheckOnline.Click
        Dim VSType As VideoSystemTypes
        ' The button is disabled for the duration of the check and re-enabled on every path,
        ' including a failed validation.
        btnCheckOnline.Enabled = False
        If CheckVSData() Then
            Me.Cursor = Cursors.WaitCursor
            Try
                VSType = [Enum].Parse(GetType(VideoSystemTypes), comboType.Text)
                Select Case VSType
                    Case VideoSystemTypes.DigifortII, VideoSystemTypes.DigifortIII
                        Dim request As WebRequest
                        If CheckBoxEnableHTTPS.Checked Then
                            request = WebRequest.Create("https://" & txtIP.Text & ":" & txtPort.Text & "/api/ping")
                            ' The global certificate callback is replaced only for HTTPS requests,
                            ' and it is set back to Nothing after the Try block whichever way it
                            ' ends.
                            ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
                        Else
                            request = WebRequest.Create("http://" & txtIP.Text & ":" & txtPort.Text & "/api/ping")
                        End If
                        request.Credentials = New NetworkCredential(txtUser.Text, txtPassword.Text)
                        ' Timeout is in milliseconds: 3 seconds here and for device info, 5
                        ' seconds for the magicBox request.
                        request.Timeout = 3000
                        Dim response As WebResponse = request.GetResponse()
                        Dim dataStream As Stream = response.GetResponseStream()
                        Dim reader As StreamReader = New StreamReader(dataStream)
                        Dim sResponseFromServer As String = reader.ReadToEnd()
                        dataStream.Close()
                        response.Close()
                        Dim pingAns As PingAnswer
                        pingAns = JsonConvert.DeserializeObject(Of PingAnswer)(sResponseFromServer.Replace("""error"":", """error1"":"))
                        ' An empty errorString counts as success. Otherwise the code and text from
                        ' the reply are appended to the failure message.
                        If pingAns.errorString = String.Empty Then
                            sResponseFromServer = My.Resources.PingOK
                        Else
                            sResponseFromServer = My.Resources.PingNOK & " (" & pingAns.error1.ToString() & ") " & pingAns.errorString
                        End If
                        Dim frmNot = New frmNotification(NotificationType.information, sResponseFromServer, NotificationDialogType.OK, False, Nothing)
                        frmNot.Show()
                    ' This branch does not parse the reply. A successful GET is treated as online,
                    ' and the raw body is shown under the success text.
                    Case VideoSystemTypes.Dahua
                        Dim request As WebRequest
                        If CheckBoxEnableHTTPS.Checked Then
                            request = WebRequest.Create("https://" & txtIP.Text & ":" & txtHTTPSPort.Text & "/cgi-bin/magicBox.cgi?action=getProductDefinition&name=MaxRemoteInputChannels")
                            ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
                        Else
                            request = WebRequest.Create("http://" & txtIP.Text & ":" & txtPort.Text & "/cgi-bin/magicBox.cgi?action=getProductDefinition&name=MaxRemoteInputChannels")
                        End If
                        request.Credentials = New NetworkCredential(txtUser.Text, txtPassword.Text)
                        request.Timeout = 5000
                        Dim response As WebResponse = request.GetResponse()
                        Dim dataStream As Stream = response.GetResponseStream()
                        Dim reader As StreamReader = New StreamReader(dataStream)
                        Dim sResponseFromServer As String = reader.ReadToEnd()
                        dataStream.Close()
                        response.Close()
                        Dim frmNot = New frmNotification(NotificationType.information, My.Resources.PingOK & vbCrLf & sResponseFromServer, NotificationDialogType.OK, False, Nothing)
                        frmNot.Show()
                    Case VideoSystemTypes.Uniview
                        Dim uriUniviewVideoSystem As Uri
                        If CheckBoxEnableHTTPS.Checked Then
                            uriUniviewVideoSystem = New Uri(String.Format("https://{0}:{1}/LAPI/V1.0/System/DeviceInfo", txtIP.Text, txtHTTPSPort.Text))
                            ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
                        Else
                            uriUniviewVideoSystem = New Uri(String.Format("http://{0}:{1}/LAPI/V1.0/System/DeviceInfo", txtIP.Text, txtPort.Text))
                        End If
                        Dim request As WebRequest = WebRequest.Create(uriUniviewVideoSystem)
                        Dim myCache As New CredentialCache
                        ' Credentials are registered for Digest authentication only, tied to this
                        ' exact URI through the CredentialCache.
                        myCache.Add(uriUniviewVideoSystem, "Digest", New NetworkCredential(txtUser.Text, txtPassword.Text))
                        request.Credentials = myCache
                        request.Timeout = 3000
                        Dim response As WebResponse = request.GetResponse()
                        Dim dataStream As Stream = response.GetResponseStream()
                        Dim reader As StreamReader = New StreamReader(dataStream)
                        Dim sResponseFromServer As String = reader.ReadToEnd()
                        dataStream.Close()
                        response.Close()
                        Dim uvRSP As UniviewResponse
                        ' If the reply lacks the Response or Data objects, reading the fields
                        ' throws, and the Catch shows the exception message.
                        uvRSP = JsonConvert.DeserializeObject(Of UniviewResponse)(sResponseFromServer)
                        sResponseFromServer = String.Format("{0}{1}Device Name {2}
                                            {3}Device Model {4}
                                            {5}Serial Number {6}", My.Resources.PingOK, vbCrLf, uvRSP.Response.Data.DeviceName, vbCrLf, uvRSP.Response.Data.DeviceModel, vbCrLf, uvRSP.Response.Data.SerialNumber)
                        Dim frmNot = New frmNotification(NotificationType.information, sResponseFromServer, NotificationDialogType.OK, False, Nothing)
                        frmNot.Show()
                End Select
            Catch ex As Exception
                ' Any network, HTTP status or parse error ends up here as an error notice. The
                ' cleanup that follows still runs.
                Dim frmNot = New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
            End Try
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            btnCheckOnline.Enabled = True
            Me.Cursor = Cursors.Default
        Else
            btnCheckOnline.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the form with fixed demo connection values. The name is prefixed with the current type
    ''' text, and the time zone is picked by id through SelectedValue.
    ''' </summary>
    Private Sub btnDemo_Click(sender As Object, e As EventArgs) Handles btnDemo.Click
        txtName.Text = comboType.Text & "Demo server"
        txtIP.Text = "203.0.113.10"
        txtPort.Text = "7001"
        txtUser.Text = "demo"
        txtPassword.Text = "<demo-password>"
        comboTZ.SelectedValue = "Pacific Standard Time"
    End Sub

    Private Sub comboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboType.SelectedIndexChanged
        ' Runs on every type change, including the first selection made in the constructor. The
        ' demo button and language selector are shown only for the first two enum types in the
        ' Case list.
        Select Case CType([Enum].Parse(GetType(VideoSystemTypes), comboType.Text), VideoSystemTypes)
            Case VideoSystemTypes.DigifortII, VideoSystemTypes.DigifortIII
                btnDemo.Visible = True
                ComboLanguage.Visible = True
                lblLanguage.Visible = True
            Case Else
                btnDemo.Visible = False
                ComboLanguage.Visible = False
                lblLanguage.Visible = False
        End Select
    End Sub
End Class
