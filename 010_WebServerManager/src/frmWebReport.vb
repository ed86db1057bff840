' Registers, starts and stops a static web report site through the UWS Metabase, with captions
' localized by a language suffix taken from the first command-line argument. Load sets captions,
' reads the site title from Info.txt, then calls subFindWeb, which reads the registration state
' and refreshes the buttons, port box and URL list. btnRegister chooses register or unregister
' from its own caption, then calls subFindWeb again so the form matches the metabase.
Imports UWS.Configuration
Imports System.IO
Imports System.Net

Public Class frmWebReport
    ''' <summary>
    ''' Default title; replaced by the first line of Info.txt when that file exists.
    ''' </summary>
    Dim strWebTitle As String = "MELNEZO"
    ''' <summary>
    ''' Fixed application ID that keys every Metabase lookup, wait and unregistration.
    ''' </summary>
    Dim appID As Guid = New Guid("FFDD5D00-02C5-43CB-9B56-AA1B65976F88")
	Dim webApp As WebAppConfigEntry
	''' <summary>
	''' Suffix appended to resource keys, e.g. "FormName" &amp; "1" gives "FormName1".
	''' </summary>
	Dim lng As String = "1"

    ''' <summary>
    ''' Puts the form back on top whenever it loses activation.
    ''' </summary>
    Private Sub frmWebReport_Deactivate(sender As Object, e As System.EventArgs) Handles MyBase.Deactivate
        Me.TopMost = True
    End Sub

    Private Sub frmWebReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' A failing statement is skipped; an error raised inside subFindWeb ends that call and
		' resumes here after it.
		On Error Resume Next
		If My.Application.CommandLineArgs.Count > 0 Then
			lng = My.Application.CommandLineArgs.Item(0)
		End If

		Me.Text = My.Resources.ResourceManager.GetString("FormName" & lng)
		Label1.Text = My.Resources.ResourceManager.GetString("Label1Text" & lng)
		Label2.Text = My.Resources.ResourceManager.GetString("Label2Text" & lng)
		Label3.Text = My.Resources.ResourceManager.GetString("Label3Text" & lng)
		lblID.Text = My.Resources.ResourceManager.GetString("lblIDText" & lng)
		txtPort.Text = My.Resources.ResourceManager.GetString("txtPortText" & lng)
		chkRunning.Text = My.Resources.ResourceManager.GetString("chkRunningText" & lng)
		btnTest.Text = My.Resources.ResourceManager.GetString("btnTestText" & lng)
        btnCopyUrl.Text = My.Resources.ResourceManager.GetString("CopyUrl" & lng)

        ' Only the first line of Info.txt is used as the title.
        Dim pahInfoFile As String = My.Application.Info.DirectoryPath & "\Info.txt"
        If File.Exists(pahInfoFile) Then
            Dim tr As New StreamReader(pahInfoFile)
            strWebTitle = tr.ReadLine
            tr.Close()
            tr = Nothing
        End If
        subFindWeb()
    End Sub

    Private Sub subFindWeb()
        cboxUrl.Items.Clear()

        webApp = Metabase.GetWebAppEntry(appID, False)

        ' A missing default document is treated as "not registered".
        If webApp.DefaultDocument Is Nothing Then
            chkRunning.Checked = False
			btnRegister.Text = My.Resources.ResourceManager.GetString("WebRun" & lng)
            btnRegister.Image = My.Resources.Start
            btnTest.Enabled = False

        Else
            chkRunning.Checked = True
            If cboxUrl.Items.Count > 0 Then
                cboxUrl.Text = cboxUrl.Items.Item(0).ToString
            End If
            lblID.Text = strWebTitle
            ' Port comes from the first listen address only.
            txtPort.Text = webApp.ListenAddresses.Item(0).GetPort().ToString()
 			btnRegister.Text = My.Resources.ResourceManager.GetString("WebStop" & lng)
            btnRegister.Image = My.Resources.StopX
            btnTest.Enabled = True

            ' URLs are added for the host name first, then for each IPv4 address, so the host-name
            ' URL is selected by default.
            Dim strHostName As String = System.Net.Dns.GetHostName()
            cboxUrl.Items.AddRange(webApp.GetBrowseUrls(strHostName))

            strHostName = System.Net.Dns.GetHostName()
            ' Get the Ipaddresses of the GetHostName string
            Dim ipEnt = Dns.GetHostEntry(strHostName)
            Dim addr As IPAddress() = ipEnt.AddressList


            Dim OneIps As New List(Of Integer)
            ' Veryfy if whether the list has IPV4 if yes then adding it in otherwise no
            If IsNothing(addr) OrElse addr.Length > 0 Then
                For i As Integer = 0 To addr.Length - 1
                    Dim Ipbytes As Byte() = addr(i).GetAddressBytes()
                    ' Four address bytes means IPv4; IPv6 addresses (16 bytes) are skipped.
                    If Ipbytes.Length = 4 Then
                        cboxUrl.Items.AddRange(webApp.GetBrowseUrls(addr(i).ToString))
                    End If
                Next
            End If
            If cboxUrl.Items.Count > 0 Then
                cboxUrl.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
		On Error Resume Next
		' The caption set by subFindWeb decides the mode: "WebRun" registers, anything else
		' unregisters.
		If btnRegister.Text = My.Resources.ResourceManager.GetString("WebRun" & lng) Then
			' The port must be non-empty, 1 to 65535 and free; "70000" or "0" is rejected and
			' focus returns to the box.
			If txtPort.TextLength = 0 OrElse CInt(txtPort.Text) > 65535 OrElse CInt(txtPort.Text) = 0 OrElse Not UWS.Framework.SystemUtilites.IsPortFree(CUShort(txtPort.Text)) Then
				MsgBox(My.Resources.ResourceManager.GetString("InvalidPort" & lng))
				Me.ActiveControl = txtPort
				Exit Sub
			End If

			webApp.ApplicationName = strWebTitle
			Dim strPah = My.Application.Info.DirectoryPath & "\Web report"
			webApp.PhysicalDirectory = strPah
			webApp.VirtualDirectory = "Webreport"
			webApp.DefaultDocument = "Default.aspx" 
			webApp.AuthenicationMode = System.Net.AuthenticationSchemes.Anonymous
			webApp.CompressResponseIfPossible = True
			webApp.AllowDirectoryListing = False
			webApp.BypassAppServerForStaticContent = True
			webApp.AppType = ApplicationType.STATIC_PAGES_ONLY
			webApp.ListenAddresses.Add("http://*:" & txtPort.Text & "/")

			' Cleared so only an error from RegisterApplication is checked below.
			Err.Clear()
			Metabase.RegisterApplication(RuntimeVersion.Version4, True, webApp)
			If Err.Number <> 0 Then
				MsgBox(Err.Description)
				Err.Clear()
				subFindWeb()
				Exit Sub
			End If

			btnRegister.Enabled = False
			Me.Cursor = Cursors.WaitCursor
			' Waits up to ten times 1000 ms; btnTest is enabled as soon as the app reports
			' started.
			For retry As Integer = 1 To 10
				If Metabase.WaitForAppToStart(appID, 1000) Then
					btnTest.Enabled = True
					Exit For
				End If
			Next
			Me.Cursor = Cursors.Default
			btnRegister.Enabled = True
		Else
			Metabase.UnregisterApplication(appID)
		End If

		' Both branches refresh the form from the metabase.
		subFindWeb()
	End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        System.Diagnostics.Process.Start(cboxUrl.Text)
    End Sub

    Private Sub txtPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPort.KeyPress
        Dim ch As String
        ch = e.KeyChar
        ' Accepts only digits (codes 48–57) and backspace (8).
        e.Handled = Not (Asc(ch) > 47 And Asc(ch) < 58 Or Asc(ch) = 8)
    End Sub

    Private Sub btnCopyUrl_Click(sender As Object, e As EventArgs) Handles btnCopyUrl.Click
        ' Clipboard.SetText throws on an empty string, so blank text is skipped.
        If cboxUrl.Text <> "" Then
            Clipboard.SetText(cboxUrl.Text)

        End If

    End Sub
End Class
