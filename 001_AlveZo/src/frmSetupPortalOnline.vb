''' <summary>
''' Shows and edits the network settings of one portal, which are held in row 0 of dtPortalSettings:
''' the Name, IP, SetupPort and Password columns, plus a Data byte array with the device's current
''' configuration. On load the boxes are filled first from the columns and then from the Data bytes,
''' which overwrite the IP and setup port. The KeyPress handlers limit which characters can be
''' typed. btnSetup_Click checks the boxes and builds a "SETUP" packet with the old and new
''' passwords and every setting. It stores that packet back into Data, then sends the whole table to
''' the server, serialized and compressed, behind a small header.
''' </summary>
Public Class frmSetupPortalOnline
    Dim stPortalX As modVarijabli.stPortal
    ''' <summary>
    ''' X holds the key code in the KeyPress handlers and is also the loop counter in
    ''' btnSetup_Click; its value carries no meaning from one call to the next.
    ''' </summary>
    Dim X%, Y%, Z%, Q$ 'promliva koja sluzi za kiper verten
    Dim arrReadCommand() As Byte = {Asc("R"), Asc("E"), Asc("A"), Asc("D"), Asc("?")}
    ''' <summary>
    ''' The five ASCII bytes of "SETUP", which open every packet that btnSetup_Click builds.
    ''' </summary>
    Dim arrSendCommand() As Byte = {Asc("S"), Asc("E"), Asc("T"), Asc("U"), Asc("P")} 'promenliva za komandata za vrakganja podatocite
    ''' <summary>
    ''' Must be set by the caller before the form loads; only row 0 is read or written.
    ''' </summary>
    Friend dtPortalSettings As DataTable
    Private Sub frmSetupPortalOnline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Clearing first means that if subReadSettings fails partway, the boxes it did not reach
        ' stay empty rather than showing stale values.
        Call subClear()
        With dtPortalSettings.Rows(0) 'go zema prviot i najedniniot red odnosno portalot
            lblPortalName.Text = .Item("Name").ToString() 'go zema imeto od portalot
            ' IPAddress.Parse fails on a bad or missing IP column; On Error Resume Next then skips
            ' to the next line and the four IP boxes stay as they were.
            Dim s As Net.IPAddress = Net.IPAddress.Parse(.Item("IP").ToString) 'ja zema IP adresata
            Dim bytes() As Byte = s.GetAddressBytes 'go deli na bajti
            txtIP1.Text = bytes(0).ToString
            txtIP2.Text = bytes(1).ToString
            txtIP3.Text = bytes(2).ToString
            txtIP4.Text = bytes(3).ToString
            txtSetupPort.Text = .Item("SetupPort").ToString
            txtPassword.Text = .Item("Password").ToString
        End With
        ' Runs after the column values are shown, so a readable Data blob takes precedence for the
        ' IP and setup port.
        Call subReadSettings()
    End Sub
    Private Sub subClear()
        On Error Resume Next
        For Each tekst As TextBox In Me.Controls.OfType(Of TextBox)
            Select Case tekst.Name
                Case "txtIP1", "txtIP2", "txtIP3", "txtIP4", "txtSetupPort", "txtPassword"
                Case Else
                    tekst.Clear()
            End Select
            ' The check boxes are reset on each pass through the loop, which leaves them False
            ' whether or not any text box exists.
            chkDHCP.Checked = False
            chkEnableWeb.Checked = False
        Next
    End Sub
    Private Sub subReadSettings()
        Try
            ' Fixed layout: version at bytes 0-1, IP at 2-5, mask 6-9, gateway 10-13, DNS 14-17,
            ' MAC 18-23, DHCP 24, ports 25-28, dedicated client 29-39, web 40-42. A missing or
            ' short array throws and is swallowed by the empty Catch, so btnSetup is never
            ' enabled.
            Dim Data() As Byte = dtPortalSettings.Rows(0).Item("Data")
            txtVersion1.Text = Data(0).ToString
            txtVersion2.Text = Data(1).ToString
            txtIP1.Text = Data(2).ToString
            txtIP2.Text = Data(3).ToString
            txtIP3.Text = Data(4).ToString
            txtIP4.Text = Data(5).ToString
            txtMask1.Text = Data(6).ToString
            txtMask2.Text = Data(7).ToString
            txtMask3.Text = Data(8).ToString
            txtMask4.Text = Data(9).ToString
            txtGW1.Text = Data(10).ToString
            txtGW2.Text = Data(11).ToString
            txtGW3.Text = Data(12).ToString
            txtGW4.Text = Data(13).ToString
            txtDNS1.Text = Data(14).ToString
            txtDNS2.Text = Data(15).ToString
            txtDNS3.Text = Data(16).ToString
            txtDNS4.Text = Data(17).ToString

            ' Hex gives no leading zero, e.g. byte 10 shows as "A"; Byte.Parse with HexNumber
            ' reads it back the same way.
            txtMAC1.Text = Hex(Data(18))
            txtMAC2.Text = Hex(Data(19))
            txtMAC3.Text = Hex(Data(20))
            txtMAC4.Text = Hex(Data(21))
            txtMAC5.Text = Hex(Data(22))
            txtMAC6.Text = Hex(Data(23))

            ' Only 255 counts as DHCP on; this matches the byte that a checked box produces on the
            ' send side.
            chkDHCP.Checked = (Data(24) = &HFF)

            ' Ports are little-endian: bytes 137 and 19 give 137 + 19*256 = 5001.
            txtDataPort.Text = (Data(25) + (Data(26) * 256)).ToString
            txtSetupPort.Text = (Data(27) + (Data(28) * 256)).ToString

            ' The byte picks a resource key, e.g. 253 selects "DedicatedClient253"; a value with
            ' no such resource leaves the combo text empty.
            cboxDedicated.Text = My.Resources.ResourceManager.GetString("DedicatedClient" & Data(29).ToString)
            txtDIP1.Text = Data(30).ToString
            txtDIP2.Text = Data(31).ToString
            txtDIP3.Text = Data(32).ToString
            txtDIP4.Text = Data(33).ToString

            txtDMAC1.Text = Hex(Data(34))
            txtDMAC2.Text = Hex(Data(35))
            txtDMAC3.Text = Hex(Data(36))
            txtDMAC4.Text = Hex(Data(37))
            txtDMAC5.Text = Hex(Data(38))
            txtDMAC6.Text = Hex(Data(39))

            chkEnableWeb.Checked = (Data(40) <> 0)
            txtWebPort.Text = (Data(41) + (Data(42) * 256)).ToString

            ' Reached only when all 43 bytes were read, so Setup cannot be pressed on a partial
            ' display.
            btnSetup.Enabled = True
        Catch
        End Try
    End Sub
    Public Sub New()
        InitializeComponent()
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(components, 7, Me.Name)
        ' The order 0, 252, 253, 254, 255 matches the byte values that btnSetup_Click writes for
        ' each choice.
        cboxDedicated.Items.Add(My.Resources.DedicatedClient0)
        cboxDedicated.Items.Add(My.Resources.DedicatedClient252)
        cboxDedicated.Items.Add(My.Resources.DedicatedClient253)
        cboxDedicated.Items.Add(My.Resources.DedicatedClient254)
        cboxDedicated.Items.Add(My.Resources.DedicatedClient255)
    End Sub
    Private Sub txtIP1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP1.KeyPress, txtIP2.KeyPress, txtIP3.KeyPress, txtIP4.KeyPress, txtDIP1.KeyPress, txtDIP2.KeyPress, txtDIP3.KeyPress, txtDIP4.KeyPress, txtDataPort.KeyPress, txtDNS1.KeyPress, txtDNS2.KeyPress, txtDNS3.KeyPress, txtDNS4.KeyPress, txtSetupPort.KeyPress, txtMask1.KeyPress, txtMask2.KeyPress, txtMask3.KeyPress, txtMask4.KeyPress, txtPassword.KeyPress, txtGW1.KeyPress, txtGW2.KeyPress, txtGW3.KeyPress, txtGW4.KeyPress, txtWebPort.KeyPress
        X = AscW(e.KeyChar)
        ' Setting Handled to True drops the key; only digits (48-57), backspace (8) and code 46
        ' get through.
        e.Handled = Not ((X > 47 And X < 58) Or (X = 8) Or (X = 46))
    End Sub
    Private Sub txtMAC1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMAC1.KeyPress, txtMAC2.KeyPress, txtMAC3.KeyPress, txtMAC4.KeyPress, txtMAC5.KeyPress, txtMAC6.KeyPress, txtDMAC1.KeyPress, txtDMAC2.KeyPress, txtDMAC3.KeyPress, txtDMAC4.KeyPress, txtDMAC5.KeyPress, txtDMAC6.KeyPress
        X = AscW(e.KeyChar)
        ' Same filter as the decimal boxes, plus A-F (65-70) and a-f (97-102) for hex MAC bytes.
        e.Handled = Not ((X > 47 And X < 58) Or (X = 8) Or (X = 46) Or (X > 64 And X < 71) Or (X > 96 And X < 103))
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "configuretheportal.html")
        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images!Exception), 0)
        End Try
    End Sub
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        On Error Resume Next
        For Each tekst As TextBox In Me.Controls.OfType(Of TextBox)
            ' Every text box on the form must be non-empty, the version boxes included.
            If tekst.Text.Length = 0 Then
                Dim f As New frmNotification(NotificationType.error, My.Resources.BadValue, NotificationDialogType.OK, False, Nothing)
                f.Show()
                Me.ActiveControl = tekst
                Exit Sub
            Else
                ' Tag 255 or 65535 marks a box as a byte or port field with that upper limit;
                ' boxes with other Tags skip the range check.
                Select Case CInt(tekst.Tag)
                    Case 255, 65535
                        If CInt(tekst.Text) > CInt(tekst.Tag) Then
                            Dim f As New frmNotification(NotificationType.error, My.Resources.BadValue, NotificationDialogType.OK, False, Nothing)
                            f.Show()
                            tekst.SelectionLength = 3
                            Me.ActiveControl = tekst
                            Exit Sub
                        End If
                End Select
            End If
        Next
        ' Disabled before sending, and enabled again if the values or the sending fail.
        btnSetup.Enabled = False 'vo toj slucaj go onevozmozuvam kopceto
        txtPassword.Text = String.Format(txtPassword.Text, "00000000")
        ' From here, any conversion error, such as Byte.Parse("300") or a non-digit password
        ' character, jumps to BadPacket.
        On Error GoTo BadPacket
        Dim arrReciveData As New List(Of Byte) 'ja napolnuvam nizata koja ke ja pratam nataka
        arrReciveData.AddRange(arrSendCommand) 'ja stavam komandata
        ' The stored password must have 8 characters; a shorter one makes Mid return "" and CByte
        ' fail. Each digit is sent as its ASCII code, e.g. "7" becomes 7 + 48 = 55.
        For X = 1 To 8
            arrReciveData.Add(CByte(Mid(dtPortalSettings.Rows(0).Item("Password").ToString, X, 1)) + 48) 'stavam ja slednata cifra
        Next
        For X = 1 To 8
            ' The new password is taken from txtPassword, which txtPassword_LostFocus left-pads to
            ' 8 digits.
            arrReciveData.Add(CByte(Mid(txtPassword.Text, X, 1)) + 48) 'stavam ja slednata cifra
        Next

        ' The settings start at offset 21 here (5 command bytes plus 16 password bytes), so the
        ' stored packet does not follow the offsets that subReadSettings reads.
        arrReciveData.Add(Byte.Parse(txtIP1.Text))
        arrReciveData.Add(Byte.Parse(txtIP2.Text))
        arrReciveData.Add(Byte.Parse(txtIP3.Text))
        arrReciveData.Add(Byte.Parse(txtIP4.Text))

        arrReciveData.Add(Byte.Parse(txtMask1.Text))
        arrReciveData.Add(Byte.Parse(txtMask2.Text))
        arrReciveData.Add(Byte.Parse(txtMask3.Text))
        arrReciveData.Add(Byte.Parse(txtMask4.Text))

        arrReciveData.Add(Byte.Parse(txtGW1.Text))
        arrReciveData.Add(Byte.Parse(txtGW2.Text))
        arrReciveData.Add(Byte.Parse(txtGW3.Text))
        arrReciveData.Add(Byte.Parse(txtGW4.Text))

        arrReciveData.Add(Byte.Parse(txtDNS1.Text))
        arrReciveData.Add(Byte.Parse(txtDNS2.Text))
        arrReciveData.Add(Byte.Parse(txtDNS3.Text))
        arrReciveData.Add(Byte.Parse(txtDNS4.Text))

        arrReciveData.Add(Byte.Parse(txtMAC1.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtMAC2.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtMAC3.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtMAC4.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtMAC5.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtMAC6.Text, Globalization.NumberStyles.HexNumber))

        ' Converting True to Byte in VB gives 255 and False gives 0, which matches the &HFF test
        ' on the read side.
        arrReciveData.Add(chkDHCP.Checked)

        ' Low byte first, the reverse of the read: 5001 Mod 256 = 137 and 5001 \ 256 = 19.
        arrReciveData.Add(CInt(txtDataPort.Text) Mod 256)
        arrReciveData.Add(CInt(txtDataPort.Text) \ 256)

        arrReciveData.Add(CInt(txtSetupPort.Text) Mod 256)
        arrReciveData.Add(CInt(txtSetupPort.Text) \ 256)

        ' Any combo text other than the four listed, including the DedicatedClient0 entry, sends
        ' 0.
        Dim Temp As Byte = 0 'dodajuvam byte za dedikiran klient
        Select Case cboxDedicated.Text
            Case My.Resources.DedicatedClient252
                Temp = &HFC
            Case My.Resources.DedicatedClient253
                Temp = &HFD
            Case My.Resources.DedicatedClient254
                Temp = &HFE
            Case My.Resources.DedicatedClient255
                Temp = &HFF
        End Select
        arrReciveData.Add(Temp)

        arrReciveData.Add(Byte.Parse(txtDIP1.Text))
        arrReciveData.Add(Byte.Parse(txtDIP2.Text))
        arrReciveData.Add(Byte.Parse(txtDIP3.Text))
        arrReciveData.Add(Byte.Parse(txtDIP4.Text))


        arrReciveData.Add(Byte.Parse(txtDMAC1.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtDMAC2.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtDMAC3.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtDMAC4.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtDMAC5.Text, Globalization.NumberStyles.HexNumber))
        arrReciveData.Add(Byte.Parse(txtDMAC6.Text, Globalization.NumberStyles.HexNumber))

        arrReciveData.Add(chkEnableWeb.Checked)

        arrReciveData.Add(CInt(txtWebPort.Text) Mod 256)
        arrReciveData.Add(CInt(txtWebPort.Text) \ 256)

        ' Error trapping switches back to Resume Next only after the packet is stored, so a bad
        ' value never replaces Data.
        dtPortalSettings.Rows(0).Item("Data") = arrReciveData.ToArray 'go smestiv vo transfenrot rekord

        On Error Resume Next
        glistMessageForServer.Clear() 'ja smestuvam vo listata za prakjane o serverot
        ' Two leading bytes 1 and 47, then a 4-byte length in the machine's byte order, then the
        ' compressed table; if serialization returns Nothing, only the two leading bytes are sent.
        glistMessageForServer.Add(1)
        glistMessageForServer.Add(47)
        Dim arrData() As Byte = fnSerializeAndCompressDATATABLE(dtPortalSettings)
        If Not IsNothing(arrData) Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(arrData.Length))
            glistMessageForServer.AddRange(arrData)
        End If
        ' On failure the form stays open with Setup enabled again so the user can retry; on
        ' success it closes.
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim f As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            f.Show()
            btnSetup.Enabled = True
        Else
            Me.Close()
        End If
        Exit Sub
BadPacket:
        Dim fGreska As New frmNotification(NotificationType.error, My.Resources.BadValue, NotificationDialogType.OK, False, Nothing)
        fGreska.Show()
        btnSetup.Enabled = True
    End Sub
    Private Sub txtPassword_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.LostFocus
        ' Left-pads with zeros to exactly 8 digits, e.g. "123" becomes "00000123", so the password
        ' loop in btnSetup_Click finds 8 characters.
        Do While txtPassword.TextLength <> 8
            txtPassword.Text = "0" & txtPassword.Text
        Loop
    End Sub
End Class
