' Adds a new portal or edits an existing one, as either a network connection (IP and port) or a
' serial COM port, and sends the result to the server. The global gblnNew flag picks the mode when
' the form loads. In change mode, the fields are filled from the portal in glistPortals that
' matches the selected tree node. Both buttons validate with fnCheckValues and copy the controls
' into stPortalX through subPopuniPortal. They then serialize that into the shared
' glistMessageForServer buffer before calling frmKomunikacija.fnSendCommandToServer. The main tree
' view is disabled while the form is open.
Option Strict Off
Option Explicit On

Public Class frmPortal

    ''' <summary>
    ''' Working copy of the portal. In change mode it is replaced by the list entry at load, and
    ''' subPopuniPortal overwrites it before any message is built.
    ''' </summary>
    Private stPortalX As New stPortal

    Private Sub FrmPortal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the disable done in frmPortal_Load, whichever way the form is closed.
        frmMain.tvSystem.Enabled = True
    End Sub

    Private Sub frmPortal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' With On Error Resume Next, a missing selected node or a failed CInt skips only that
        ' statement and loading continues.
        On Error Resume Next

        'disable tv
        frmMain.tvSystem.Enabled = False

        Text = frmMain.tvSystem.SelectedNode.FullPath

        If gblnNew Then
            btnNew.Visible = True
            btnChange.Visible = False
        Else
            btnNew.Visible = False
            btnChange.Visible = True
        End If

        'popuni com combo
        cboCom.Items.Clear()
        ' Only port numbers above zero are offered, each shown as "COM" plus the number, e.g. 3
        ' becomes "COM3".
        For Each byteX In glistCOMPorts
            If byteX > 0 Then cboCom.Items.Add("COM" + byteX.ToString)
        Next

        ' New-mode defaults: network mode, port 4001 and response time 2000, which lies inside the
        ' 500–5000 range that fnCheckValues accepts.
        If gblnNew Then
            txtName.Clear()
            chkNetwork.Checked = True
            txtIP.Clear()
            txtIPPort.Text = "4001"
            cboCom.Text = ""
            txtIP.Enabled = True
            txtIPPort.Enabled = True
            cboCom.Enabled = False
            txtResponseTime.Text = "2000"
        Else
            'find id 
            gintPortal = CInt(frmMain.tvSystem.SelectedNode.Name)

            'find status portala 
            stPortalX = glistPortals.Find(AddressOf FindPortalBy_RedBr)

            With stPortalX
                txtName.Text = .Name
                chkNetwork.Checked = .Network
                txtIP.Text = .IP
                txtIPPort.Text = .Port
                cboCom.Text = .Com
                ' Called directly because assigning Checked its current value raises no
                ' CheckedChanged event, so the enabled states would otherwise not match the loaded
                ' mode.
                chkNetwork_CheckedChanged(Me, EventArgs.Empty)
                txtResponseTime.Text = .ResponseTime.ToString
            End With
        End If
    End Sub

    Private Sub btnNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNew.Click

        On Error Resume Next

        ' The button is disabled after validation to block a second send; in add mode the form
        ' closes whatever the send result.
        If Not fnCheckValues() Then Exit Sub
        btnNew.Enabled = False
        subPopuniPortal()

        glistMessageForServer.Clear()

        ' Add layout: app id 1, protocol id 1, mode flag (255 network, 0 serial), 4-byte port, one
        ' COM-number element, 4-byte response time, length-prefixed name, then length-prefixed IP
        ' or a single 0.
        glistMessageForServer.Add(1) 'app id
        glistMessageForServer.Add(1) 'protokol id
        glistMessageForServer.Add(If(chkNetwork.Checked, 255, 0)) 'network or serial

        If chkNetwork.Checked Then 'network
            ' Port is stored as text; for example "4001" (0x0FA1) becomes the bytes A1 0F 00 00 in
            ' machine byte order, followed by 0 in the COM slot.
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(stPortalX.Port))) 'port tcp
            glistMessageForServer.Add(0)
        Else 'serial
            ' Serial mode fills the port slot with four zero bytes.
            glistMessageForServer.AddRange(BitConverter.GetBytes(0))
            ' Drops the "COM" prefix, so "COM7" gives 7. subPopuniPortal substitutes "COM1" for an
            ' empty combo, so the text is never shorter than three characters here.
            Dim strX As String = stPortalX.Com.Substring(3)
            glistMessageForServer.Add(CInt(strX))
        End If

        glistMessageForServer.AddRange(BitConverter.GetBytes(stPortalX.ResponseTime))

        'ime
        Dim barByte3 As Byte() = System.Text.Encoding.UTF8.GetBytes(stPortalX.Name)
        ' The prefix counts UTF-8 bytes, not characters, so the server knows how many following
        ' elements form the name.
        glistMessageForServer.Add(barByte3.Length)
        For Each byteX As Byte In barByte3
            glistMessageForServer.Add(byteX)
        Next

        If chkNetwork.Checked Then
            'ip adresa
            Dim barByte4 As Byte() = System.Text.Encoding.UTF8.GetBytes(stPortalX.IP)
            glistMessageForServer.Add(barByte4.Length)
            For Each byteX As Byte In barByte4
                glistMessageForServer.Add(byteX)
            Next
        Else
            'na seriskoj nema ip adresa
            glistMessageForServer.Add(0)
        End If

        'posalji komandu serveru
        If Not frmKomunikacija.fnSendCommandToServer() Then
            ' On a failed send the user is notified, but the form still closes below.
            Dim frmClientStatus As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmClientStatus.Show()
        End If
        
        Me.Close()
    End Sub

    Private Sub chkNetwork_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNetwork.CheckedChanged
        txtIP.Enabled = chkNetwork.Checked
        txtIPPort.Enabled = chkNetwork.Checked
        cboCom.Enabled = Not chkNetwork.Checked
    End Sub

    ''' <summary>
    ''' provjerava da li su unešene sve vrijednosti
    ''' </summary>
    ''' <returns>ispravnost unešenog</returns>
    Function fnCheckValues() As Boolean
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Return False
        End If
        If chkNetwork.Checked Then
            If txtIP.TextLength = 0 Then
                Me.ActiveControl = txtIP
                Return False
            End If
            Dim intPort As Integer
            If Not Integer.TryParse(txtIPPort.Text, intPort) Then
                Me.ActiveControl = txtIPPort
                Return False
            End If
        Else
            If cboCom.Text.Length = 0 Then
                Me.ActiveControl = cboCom
                Return False
            End If
        End If

        Dim intResponseTime As Integer
        If (Not Integer.TryParse(txtResponseTime.Text, intResponseTime)) OrElse (intResponseTime < 500) OrElse (intResponseTime > 5000) Then
            Me.ActiveControl = txtResponseTime
            Return False
        End If

        Return True
    End Function

    Private Sub btnChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChange.Click

        On Error Resume Next

        If Not fnCheckValues() Then Exit Sub
        btnChange.Enabled = False
        subPopuniPortal()

        'find id 
        Dim intZoneId As Integer = CInt(frmMain.tvSystem.SelectedNode.Name)

        glistMessageForServer.Clear()
        glistMessageForServer.Add(1) 'app id
        glistMessageForServer.Add(2) 'protokol id
        ' Change messages carry the 4-byte id right after the protocol id (2); the rest matches
        ' the add layout.
        glistMessageForServer.AddRange(BitConverter.GetBytes(intZoneId))
        glistMessageForServer.Add(If(chkNetwork.Checked, 255, 0))

        If chkNetwork.Checked Then
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(stPortalX.Port))) 'port tcp
            glistMessageForServer.Add(0)
        Else
            glistMessageForServer.AddRange(BitConverter.GetBytes(0))
            Dim strX As String = stPortalX.Com.Substring(3)
            glistMessageForServer.Add(CInt(strX))
        End If

        glistMessageForServer.AddRange(BitConverter.GetBytes(stPortalX.ResponseTime))

        'ime
        Dim barByte3 As Byte() = System.Text.Encoding.UTF8.GetBytes(stPortalX.Name)
        glistMessageForServer.Add(barByte3.Length)
        For Each byteX As Byte In barByte3
            glistMessageForServer.Add(byteX)
        Next

        If chkNetwork.Checked Then
            'ip adresa
            Dim barByte4 As Byte() = System.Text.Encoding.UTF8.GetBytes(stPortalX.IP)
            glistMessageForServer.Add(barByte4.Length)
            For Each byteX As Byte In barByte4
                glistMessageForServer.Add(byteX)
            Next
        Else
            'na seriskoj nema ip adresa
            glistMessageForServer.Add(0)
        End If

        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim frmClientStatus As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmClientStatus.Show()
            ' Unlike add, a failed change re-enables the button and keeps the form open so the
            ' user can retry.
            btnChange.Enabled = True
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs only after fnCheckValues has passed, so CInt on the response time text has already been
    ''' shown to parse.
    ''' </summary>
    Private Sub subPopuniPortal()

        On Error Resume Next

        'popuni vrijednosti portala u listi 
        With stPortalX

            .Com = If(cboCom.Text.Length = 0, "COM1", cboCom.Text)
            .IP = txtIP.Text
            .Name = txtName.Text
            .Network = chkNetwork.Checked
            .Port = txtIPPort.Text
            .ResponseTime = CInt(txtResponseTime.Text)

        End With

    End Sub

    Dim D As Integer

    ''' <summary>
    ''' Shared by the port and response-time boxes. Only codes 48–57 (digits) and 8 (backspace) get
    ''' through; every other key is marked handled and discarded.
    ''' </summary>
    Private Sub txtIPPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIPPort.KeyPress, txtResponseTime.KeyPress
        D = AscW(eventArgs.KeyChar)
        eventArgs.Handled = Not ((D > 47 And D < 58) Or (D = 8))
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Localized texts are set after InitializeComponent, since the designer's texts would
        ' otherwise overwrite them.
        lblPortalName.Text = My.Resources.frmPortal_Label1_Text
        chkNetwork.Text = My.Resources.frmPortal_chkNetwork_Text
        lblIPAddress.Text = My.Resources.frmPortal_Label2_Text
        lblPort.Text = My.Resources.frmPortal_Label3_Text
        lblSerialPort.Text = My.Resources.frmPortal_Label4_Text
        lblResponseTime.Text = My.Resources.frmPortal_lblResponseTime_Text
        btnNew.Text = My.Resources.frmPortal_btnNew_Text
        btnChange.Text = My.Resources.frmPortal_btnChange_Text
    End Sub


    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' fnCheckNameBoxKeypress returns True for keys the name box must reject.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "addanetworkportal.html")
        Catch ex As Exception
            ' A help failure is logged through subAddEventToTable instead of reaching the user.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

End Class
