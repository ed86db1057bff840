''' <summary>
''' A settings form for a reader reached through a COM port name. On Load it fills a working
''' configuration array with defaults and asks the reader for blocks 0 and 1, then shows selected
''' bytes in the controls. SaveValues copies the controls back into those bytes, both when the form
''' closes and before an update. The update button writes bytes 0–31 as block 0 and bytes 32–63 as
''' block 1, then sends message 4 and reports its status byte. The card type and Mifare mode
''' selections decide which controls are visible.
''' </summary>
Public Class ReaderConfiguration
    ''' <summary>
    ''' Load replaces this 384-byte array with the one from CreateDefaultConfigArray; the block
    ''' copies below need it to hold at least 64 bytes.
    ''' </summary>
    Private WorkingConfiguration(383) As Byte
    Private ComPort As String

    Public Sub New(_ComPort As String)

        ' This call is required by the designer.
        InitializeComponent()

        ComPort = _ComPort

        ' Add any initialization after the InitializeComponent() call.
        lblCardType.Text = My.Resources.frmCardDetailsUSB_lblCardType_Text
        lblEMFreq.Text = My.Resources.Frequency
        ComboCardTypes.DataSource = New BindingSource(ReaderConstants.PROX_USB_XS_CardTypes, Nothing)
        ComboMifareMode.DataSource = New BindingSource(ReaderConstants.MifareModes, Nothing)
        lblMifareSecurity.Text = My.Resources.SecurityMode
        lblMifare7to4.Text = My.Resources.ConvertMifare7to4
        lblIDBitCount.Text = My.Resources.IDBitCount
        ' IDSizes is shared through ReaderConstants and outlives the form, so Contains stops a
        ' second opening from adding 16 to 32 again; for example, ("20", 20) is skipped when an
        ' equal key and value pair is already there.
        For i As Integer = 16 To 32
            Dim sizeEntry As New KeyValuePair(Of String, Byte)(i.ToString(), CByte(i))
            If Not ReaderConstants.IDSizes.Contains(sizeEntry) Then
                ReaderConstants.IDSizes.Add(sizeEntry)
            End If
        Next
        comboBitCount.DataSource = New BindingSource(ReaderConstants.IDSizes, Nothing)
        btnUpdate.Text = My.Resources.ConfigureReader
    End Sub

    Private Sub ReaderConfiguration_Load(sender As Object, e As EventArgs) Handles Me.Load
        WorkingConfiguration = PROX_USB_XS_Funkcii.CreateDefaultConfigArray()
        LoadFromReader()
    End Sub

    Private Sub ReaderConfiguration_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only updates WorkingConfiguration; nothing is sent to the reader.
        SaveValues()
    End Sub

    Sub LoadValues()
        ' Byte 0 holds the card type, 1 the EM combo index, 2 the Mifare mode, 8 the 7-to-4 flag
        ' and 14 the ID bit count.
        ComboCardTypes.SelectedValue = WorkingConfiguration(0)
        ComboBoxEM400.SelectedIndex = WorkingConfiguration(1)
        ComboMifareMode.SelectedValue = WorkingConfiguration(2)
        CheckMifare7to4.Checked = (WorkingConfiguration(8) = 1)
        comboBitCount.SelectedValue = WorkingConfiguration(14)
    End Sub

    Sub SaveValues()
        WorkingConfiguration(0) = CByte(ComboCardTypes.SelectedValue)
        WorkingConfiguration(1) = CByte(ComboBoxEM400.SelectedIndex)
        WorkingConfiguration(2) = CByte(ComboMifareMode.SelectedValue)
        WorkingConfiguration(8) = If(CheckMifare7to4.Checked, CByte(1), CByte(0))
        ' Bytes 13 and 15 are reset to 0 on every save, whatever the reader sent.
        WorkingConfiguration(13) = 0
        WorkingConfiguration(14) = CByte(comboBitCount.SelectedValue)
        WorkingConfiguration(15) = 0
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        SaveValues()

        Dim SplitString1(31) As Byte
        Dim SplitString2(31) As Byte

        System.Buffer.BlockCopy(WorkingConfiguration, 0, SplitString1, 0, 32)
        System.Buffer.BlockCopy(WorkingConfiguration, 32, SplitString2, 0, 32)

        ' Block 1 is written only after block 0 succeeds, and a failed write shows no message
        ' here.
        If modPROX_USB_XS.ConfigureReaderBlock(0, SplitString1, ComPort) Then
            If modPROX_USB_XS.ConfigureReaderBlock(1, SplitString2, ComPort) Then
                Dim result = modPROX_USB_XS.ExchangeMessage(4, New Byte(-1) {}, ComPort)

                If result Is Nothing Then
                    MsgBox(My.Resources.NoResponse)
                    Exit Sub
                End If

                ' A nonzero first byte is an error code, shown by its ReaderErrorCodesUSB name.
                If result(0) <> 0 Then
                    MsgBox([Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), result(0)))
                    Exit Sub
                End If

                MsgBox(My.Resources.ReaderIsConfigured)
            End If
        End If
    End Sub

    Private Sub LoadFromReader()
        ' The one-byte payload New Byte(0) {} is a single zero, which asks for block 0; the later
        ' {1} asks for block 1.
        Dim response = modPROX_USB_XS.ExchangeMessage(3, New Byte(0) {}, ComPort)

        ' On a missing or failed reply the defaults stay and LoadValues is skipped, so the
        ' controls keep their current selections.
        If response Is Nothing Then
            Exit Sub
        End If

        If response(0) <> 0 Then
            Exit Sub
        End If

        ' The reply starts with a status byte, and the configuration block begins at offset 3.
        ' Blocks 0 and 1 are read, as both are written back; the rest keep the defaults set on Load.
        System.Buffer.BlockCopy(response, 3, WorkingConfiguration, 0, 32)
        response = modPROX_USB_XS.ExchangeMessage(3, New Byte() {1}, ComPort)
        ' A failed block 1 read is tolerated: bytes 32–63 keep their defaults and the block 0
        ' values are still shown.
        If response IsNot Nothing AndAlso response(0) = 0 Then System.Buffer.BlockCopy(response, 3, WorkingConfiguration, 32, 32)
        LoadValues()
    End Sub

    Private Sub ComboCardTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCardTypes.SelectedIndexChanged
        ' Card types 16 and 17 show the EM frequency choice, type 0 shows the Mifare security
        ' mode, and any other type hides both.
        Select Case CType(ComboCardTypes.SelectedValue, Byte)
            Case 16, 17
                ComboBoxEM400.Visible = True
                lblEMFreq.Visible = True
                ComboMifareMode.Visible = False
                lblMifareSecurity.Visible = False
            Case 0
                ComboBoxEM400.Visible = False
                lblEMFreq.Visible = False
                ComboMifareMode.Visible = True
                lblMifareSecurity.Visible = True
            Case Else
                ComboBoxEM400.Visible = False
                lblEMFreq.Visible = False
                ComboMifareMode.Visible = False
                lblMifareSecurity.Visible = False
        End Select

        ' The 7-to-4 option shows only for card type 0 with mode 0; hidden controls are still
        ' saved by SaveValues.
        CheckMifare7to4.Visible = (CType(ComboCardTypes.SelectedValue, Byte) = 0 AndAlso CType(ComboMifareMode.SelectedValue, Byte) = 0)
        lblMifare7to4.Visible = CheckMifare7to4.Visible
    End Sub

    Private Sub ComboMifareMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboMifareMode.SelectedIndexChanged
        ' Changing only the mode must also re-check this, since the card type handler doesn't run
        ' then.
        CheckMifare7to4.Visible = (CType(ComboCardTypes.SelectedValue, Byte) = 0 AndAlso CType(ComboMifareMode.SelectedValue, Byte) = 0)
        lblMifare7to4.Visible = CheckMifare7to4.Visible
    End Sub

End Class
