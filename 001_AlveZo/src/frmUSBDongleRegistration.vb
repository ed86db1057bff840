''' <summary>
''' Lets the user register the single USB dongle plugged into the PC under an owner name, ask the
''' server to delete a registration, and identify whose dongle is attached. Grid rows hold each
''' dongle's HID in their Tag and the owner name in colOwner. Adding and deleting both build a
''' message in the shared glistMessageForServer and hand it to
''' frmKomunikacija.fnSendCommandToServer. The Add button's caption doubles as the mode flag,
''' switching between starting an entry and saving it.
''' </summary>
Public Class frmUSBDongleRegistration

    ''' <summary>
    ''' HID of the row last sent for deletion, read from the current row's Tag.
    ''' </summary>
    Dim HIDX As Integer

    ''' <summary>
    ''' Loading form shown when this form loads; closing this form enables its close timer instead
    ''' of closing it directly.
    ''' </summary>
    Friend frmLoadingUSBDongle As New frmLoading

    Private Sub frmUSBDongleRegistration_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a visible loading form gets its timer enabled, so one that is already hidden is
        ' left alone.
        If frmLoadingUSBDongle.Visible Then frmLoadingUSBDongle.tmrCloseForm.Enabled = True
    End Sub

    Private Sub frmClientRegistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Shown non-modally so loading continues while it is displayed; the grid is then emptied
        ' before use.
        frmLoadingUSBDongle.Show()
        dgvClients.Rows.Clear()

        btnAdd.Text = My.Resources.AddNew
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The button caption is the mode: AddNew means start entering an owner, anything else
        ' means save.
        If btnAdd.Text = My.Resources.AddNew Then
            ' Ev dodavanje nov šifrant

            ' Promeni ime na kopcinjata
            btnAdd.Text = My.Resources.Save

            ' Isprazni txtShifra
            txtOwner.Text = ""

            ' False hides the browse controls and shows the owner box and Cancel (see
            ' subEnableControls).
            subEnableControls(False)
        Else
            ' Ev snimanje na podatoci
            ' Proveri dali ima vneseno shifra i ima bidejki ne dozvoli da se snimeat bidejki bez nea ne e unikatno
            If txtOwner.TextLength = 0 Then
                ' An empty owner keeps entry mode and puts focus back in the box, so nothing is
                ' sent.
                Me.ActiveControl = txtOwner
                Exit Sub
            End If

            ' fnFindRockeys already shows a notification for zero or negative counts, so those
            ' branches just exit quietly.
            Dim rockeyNumber As Integer = modRockey.fnFindRockeys(True)
            If rockeyNumber < 0 Then
                'Funkcijice RY2_Find nesto vrakja -1 ili -5,ne go dobra dongleto na prag,nema RY2_ServerDll
                Exit Sub
            Else
                If rockeyNumber = 0 Then
                    'Nema dongle vo PCto
                    Exit Sub
                Else
                    If rockeyNumber = 1 Then
                        'Ima 1 dongle vo PCto
                        Dim intHID As Integer = modRockey.fnOpenRockey(True)
                        If intHID = 0 Then
                            'Funkcijice RY2_Open ne uspea bidejki dongleto nije nas
                            'Ama ova nedeba da se slucuva bidejki tamu pogore go proveri samiot dongle
                            Exit Sub
                        Else
                            'Funkcijice RY2_Open uspesno go vrati HIDot
                            Dim postoi As Boolean = False
                            ' Rejects the save if either the dongle's HID or the typed owner
                            ' already appears in any row. The first match stops the scan, so only
                            ' one error is shown. The owner check is an exact, case-sensitive
                            ' string match.
                            For Each objRow As DataGridViewRow In dgvClients.Rows
                                If intHID = CInt(objRow.Tag) Then
                                    postoi = True
                                    Call New frmNotification(NotificationType.error, My.Resources.Rockey_AlreadyExists, NotificationDialogType.OK, False).Show()
                                    Exit For
                                End If
                                If txtOwner.Text = CStr(objRow.Cells.Item("colOwner").Value) Then
                                    postoi = True
                                    Call New frmNotification(NotificationType.error, My.Resources.DuplicateOwner, NotificationDialogType.OK, False).Show()
                                    Exit For
                                End If
                            Next
                            If Not postoi Then 'Dokolku HIDot ne e snimen ... zacuvaj go...
                                ' The list is shared, so it is cleared first. The layout is byte
                                ' 225, action byte 1 for add, the HID as four BitConverter bytes,
                                ' the owner's UTF-8 byte length as four bytes, then the owner
                                ' bytes. Owner "Ana" gives 2+4+4+3 = 13 bytes.
                                glistMessageForServer.Clear()
                                glistMessageForServer.Add(225)
                                glistMessageForServer.Add(1) 'Dodavanje
                                glistMessageForServer.AddRange(BitConverter.GetBytes(intHID))
                                Dim arrOwner As Byte() = System.Text.Encoding.UTF8.GetBytes(txtOwner.Text)
                                glistMessageForServer.AddRange(BitConverter.GetBytes(arrOwner.Length))
                                glistMessageForServer.AddRange(arrOwner)
                                ' The grid is not updated here. A failed send leaves entry mode
                                ' and the typed owner in place for a retry, and only success
                                ' returns to browse mode.
                                If Not frmKomunikacija.fnSendCommandToServer() Then
                                    Call New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False).Show()
                                Else
                                    Call New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True).Show()
                                    subEnableControls(True)
                                    btnAdd.Text = My.Resources.AddNew
                                End If
                            End If
                        End If
                    Else
                        'Pove od eden dongle vo PCto ... krajno neobichno
                        Call New frmNotification(NotificationType.error, My.Resources.Rockey_MoreThanOneFound, NotificationDialogType.OK, False).Show()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtOwner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOwner.KeyPress
        ' Setting Handled to True swallows the key, so fnCheckNameBoxKeypress decides which
        ' characters reach the owner box.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    ''' <summary>
    ''' True is browse mode, showing Identify and the plug-in hint, with Delete shown only when rows
    ''' exist. False is entry mode, showing the owner label, the box and Cancel.
    ''' </summary>
    Private Sub subEnableControls(ByRef controlEnabled As Boolean)
        lblOwner.Visible = Not controlEnabled
        txtOwner.Visible = Not controlEnabled
        btnCancel.Visible = Not controlEnabled
        btnDelete.Visible = controlEnabled AndAlso dgvClients.RowCount > 0

        lblPlugInUSB.Visible = controlEnabled
        btnIdentify.Visible = controlEnabled
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves entry mode without sending anything; the owner text stays until the next AddNew
        ' clears it.
        subEnableControls(True)
        btnAdd.Text = My.Resources.AddNew
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A red first cell marks a row already sent for deletion, so it cannot be sent twice; the
        ' row itself is not removed here.
        If dgvClients.RowCount > 0 AndAlso dgvClients.CurrentRow.Cells(0).Style.BackColor <> Color.Red Then
            Dim msgTextQ As New frmNotification(NotificationType.error, My.Resources.q101, NotificationDialogType.Yes_No)
            ' Modal Yes/No confirmation; any answer other than Yes sends nothing.
            If msgTextQ.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                ' The delete message is byte 225, action byte 3, then the four HID bytes, with no
                ' owner part.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(225)
                glistMessageForServer.Add(3) 'Brisenje

                HIDX = dgvClients.CurrentRow.Tag
                glistMessageForServer.AddRange(BitConverter.GetBytes(HIDX))
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Call New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False).Show()
                Else
                    ' Only after a successful send is the row deselected and painted red with
                    ' white text.
                    dgvClients.CurrentRow.Selected = False
                    dgvClients.CurrentRow.Cells(0).Style.BackColor = Color.Red
                    dgvClients.CurrentRow.Cells(0).Style.ForeColor = Color.White
                End If
            End If
        End If
    End Sub

    Private Sub btnIdentify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIdentify.Click
        ' Uses the same dongle detection as saving: exactly one dongle must be found and opened
        ' before its HID is looked up.
        Dim rockeyNumber As Integer = modRockey.fnFindRockeys(True)
        If rockeyNumber < 0 Then
            'Funkcijice RY2_Find nesto vrakja -1 ili -5,ne go dobra dongleto na prag,nema RY2_ServerDll
            Exit Sub
        Else
            If rockeyNumber = 0 Then
                'Nema dongle vo PCto
                Exit Sub
            Else
                If rockeyNumber = 1 Then
                    'Ima 1 dongle vo PCto
                    Dim intHID As Integer = modRockey.fnOpenRockey(True)
                    If intHID = 0 Then
                        'Funkcijice RY2_Open ne uspea bidejki dongleto nije nas
                        'Ama ova nedeba da se slucuva bidejki tamu pogore go proveri samiot dongle
                        Exit Sub
                    Else
                        'Funkcijice RY2_Open uspesno go vrati HIDot
                        'vidi do koj user pripagja .... iscitaj gi site useri i vidi
                        Dim OwnerName As String = ""
                        Dim OwnerExists As Boolean = False

                        'Najdi go OwnerName na HIDot
                        For Each objRow As DataGridViewRow In dgvClients.Rows
                            ' Finds the first row whose Tag equals the dongle's HID; rows painted
                            ' red for deletion still match.
                            If intHID = CInt(objRow.Tag) Then
                                OwnerExists = True
                                OwnerName = objRow.Cells.Item("colOwner").Value.ToString
                                Exit For
                            End If
                        Next
                        If OwnerExists Then
                            ' The owner name is appended directly to the resource text.
                            Call New frmNotification(NotificationType.information, My.Resources.Rockey_BelongsTo & OwnerName, NotificationDialogType.OK, False).Show()
                        Else
                            Call New frmNotification(NotificationType.information, My.Resources.Rockey_NotRegistered, NotificationDialogType.OK, False).Show()
                        End If
                    End If
                Else
                    'Pove od eden dongle vo PCto ... krajno neobichno
                    Call New frmNotification(NotificationType.error, My.Resources.Rockey_MoreThanOneFound, NotificationDialogType.OK, False).Show()
                End If
            End If
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the form's controls and its components container exist
        ' when resources are applied.
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(components, 7, Me.Name)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            ' Opens a topic page inside the help file named by gstrHelpFile; any exception is
            ' shown as a non-modal notification instead of propagating.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "usbdongleregistration.html")
        Catch ex As Exception
            Dim helpNotification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True)
            helpNotification.Show()
        End Try
    End Sub
End Class
