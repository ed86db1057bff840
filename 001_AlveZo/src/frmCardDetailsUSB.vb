' A dialog that reads a card from one of two attached reader kinds, shows its ID in several bit
' splits, finds the user it belongs to and can erase the card. The owning frmUsers form chooses
' the reader: when its PROXUSBXSDetected flag is set, the serial-port path is used through its
' PROXUSBXS_COMPORT, otherwise the Reader object passed to the constructor is used. Loading the
' form triggers an immediate read. Both read paths finish with the same user lookup and the same
' ID decomposition into the text boxes.
Imports System.Reflection
Imports DesktopReader
Imports Suprema

Public Class frmCardDetailsUSB
    ''' <summary>
    ''' Holds the RedBr column of the last matched user row. It is only set on a match and is not
    ''' cleared when a later read finds no user.
    ''' </summary>
    Private intCardUserRedBr As Integer
    Private ReadOnly USBReader As Reader
    Private MyForm As frmUsers
    Public Sub New(_USBReader As Reader, CardTypeL As Byte, _MyForm As frmUsers)

        InitializeComponent()
        MyForm = _MyForm
        Me.Text = My.Resources.frmUsers_btnReadCardDetails_Text
        lblDesktopCardType.Text = My.Resources.frmCardDetailsUSB_lblCardType_Text
        lblUser.Text = My.Resources.repUser
        btnGoToUser.Text = My.Resources.frmCardDetailsUSB_btnGoToUser_Text
        lblWiegand34.Text = $"{My.Resources.frmCardDetailsUSB_lblCardID_Text} 34 bit"
        lblWiegand26.Text = $"{My.Resources.frmCardDetailsUSB_lblCardIDWiegand26_Text} 24 bit"
        lblCardID.Text = My.Resources.repID
        lblSiteCode.Text = My.Resources.frmCardDetailsUSB_lblSiteCode_Text
        lblUserCode.Text = My.Resources.frmCardDetailsUSB_lblUserCode_Text
        lblCardType.Text = My.Resources.frmCardDetailsUSB_lblCardType_Text
        lblFingersOnCard.Text = My.Resources.EnrolledFingers
        chbFinger1.Text = $"{My.Resources.Finger} 1"
        chbFinger2.Text = $"{My.Resources.Finger} 2"
        btnReadCard.Text = My.Resources.frmCardDetailsUSB_btnReadCard_Text
        btnFormat.Text = My.Resources.frmCardDetailsUSB_btnFormat_Text
        USBReader = _USBReader
        ' The data source must be bound before SelectedValue is assigned, because SelectedValue
        ' can only pick among bound items.
        ComboCardType.DataSource = New BindingSource(CardTypesKV, Nothing)
        ComboCardType.SelectedValue = CardTypeL
    End Sub

    Private Sub frmCardDetailsUSB_Load(sender As Object, e As EventArgs) Handles Me.Load
        btnReadCard_Click(Nothing, Nothing)
    End Sub

    Private Sub ComboCardType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCardType.SelectedIndexChanged
        ' The format button is shown only for the selected card type values 2 and 16.
        btnFormat.Visible = CByte(ComboCardType.SelectedValue) = 2 OrElse CByte(ComboCardType.SelectedValue) = 16
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "usingdesktopusbreader.html")
        Catch ex As Exception
            Dim frmNotify As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frmNotify.Show()
        End Try
    End Sub

    ''' <summary>
    ''' The layout panel is disabled for the duration of the read so no second read or format can
    ''' start while one runs.
    ''' </summary>
    Private Sub btnReadCard_Click(sender As Object, e As EventArgs) Handles btnReadCard.Click
        tlpMain.Enabled = False
        Cursor = Cursors.WaitCursor

        If MyForm.PROXUSBXSDetected Then
            Call ReadCardPROXUSBXS()
        Else
            Call ReadCard()
        End If

        Cursor = Cursors.Default
        tlpMain.Enabled = True
    End Sub

    ''' <summary>
    ''' Formatting needs a Yes answer to a warning first. The serial path reports success only when
    ''' the first response byte is 0. The Reader path always shows the numeric result alongside the
    ''' matching USBError resource text.
    ''' </summary>
    Private Sub btnFormat_Click(sender As Object, e As EventArgs) Handles btnFormat.Click

        If MessageBox.Show(My.Resources.FormatCardWarning, btnFormat.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            tlpMain.Enabled = False
            Cursor = Cursors.WaitCursor

            Try

                If MyForm.PROXUSBXSDetected Then

                    Dim btResp() As Byte
                    btResp = ExchangeMessage(198, Gen2Diversification.AllZero, MyForm.PROXUSBXS_COMPORT)

                    If btResp IsNot Nothing Then
                        If btResp(0) = 0 Then
                            MsgBox(My.Resources.CardErased)
                        End If
                    End If

                Else
                    Dim intRes As Integer = USBReader.FormatDesfireCard()

                    MessageBox.Show($"{btnFormat.Text} - {intRes} / {My.Resources.ResourceManager.GetString($"USBError{intRes}")}", btnReadCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show($"{MethodBase.GetCurrentMethod().Name}{vbCrLf}{ex.Message}", btnReadCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Cursor = Cursors.Default
            tlpMain.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Gets a 32-bit card ID in stages. It first reads the UID and stops on any error code other
    ''' than 255. It may then replace the ID with the converted 7-byte UID or the full HID data. For
    ''' the custom-encoding entry, it replaces the ID with the first four bytes of a DESFire file.
    ''' </summary>
    Private Sub ReadCard()
        Try

            Dim ReadIDResault As ConstantsUSB.ReadIDResault
            Dim intCardID As UInt32
            Dim drUser As DataRow

            ' The custom-encoding entry is recognised by its display text rather than its value,
            ' and its UID is read as type 2.
            If ComboCardType.Text <> My.Resources.DesfireCustomEncoding Then
                ReadIDResault = USBReader.ReadCardID(CByte(ComboCardType.SelectedValue))
            Else
                ReadIDResault = USBReader.ReadCardID(2) 'read Id for desfire
            End If

            If ReadIDResault.ErrorCode <> 255 Then
                MessageBox.Show(My.Resources.ResourceManager.GetString($"USBError{ReadIDResault.ErrorCode}"), btnReadCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The 7-to-4 converted ID is used only when the global option is on, the selected type
            ' is 2 and the reader reports Mifare type 32.
            If gblnConvertMifare7Bytes AndAlso CByte(ComboCardType.SelectedValue) = 2 AndAlso ReadIDResault.MifareType = 32 Then
                intCardID = BitConverter.ToUInt32(ReadIDResault.IDConverted7to4, 0)
            Else
                intCardID = BitConverter.ToUInt32(ReadIDResault.ID, 0)
            End If

            If CByte(ComboCardType.SelectedValue) = 4 Then
                intCardID = BitConverter.ToUInt32(ReadIDResault.FullHidData, 0)
            End If

            If ComboCardType.Text = My.Resources.DesfireCustomEncoding Then

                Dim dr As ConstantsUSB.ReadBlockResault
                dr = USBReader.DesfireReadFile(CustomEncryption.bAppID, CustomEncryption.FileID, CustomEncryption.Offset, CustomEncryption.Length, 1,
                                               CustomEncryption.bAppKey)
                If dr.ErrorCode <> 255 Then
                    MessageBox.Show($"{My.Resources.CannotReadCard} ({dr.ErrorCode})", btnReadCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Resizing to indices 0 to 3 gives exactly four bytes for ToUInt32. A shorter
                    ' block is zero-padded and a longer one is cut. If the file read fails, the
                    ' UID-based ID read above is kept.
                    ReDim Preserve dr.BlockData(3)
                    intCardID = BitConverter.ToUInt32(dr.BlockData, 0)
                End If
            End If

            txtCardType.Text = System.Enum.GetName(GetType(ConstantsUSB.CardTypes), ReadIDResault.CardType)
            If ReadIDResault.CardType = 2 Then txtCardType.Text += $", {System.Enum.GetName(GetType(ConstantsUSB.MifareTypes), ReadIDResault.MifareType)}"
            txtCardType.Text += $", {ReadIDResault.UIDLength} bit"

            ' The full ID is matched against all four ID columns. If several rows match, only the
            ' first is used.
            drUser = gdtUsers.Select($"ID = {intCardID} OR ID1 = {intCardID} OR ID2 = {intCardID} OR ID3 = {intCardID}").FirstOrDefault

            If drUser Is Nothing Then
                ' Falls back to the low 24 bits, so an ID stored in its 24-bit form still matches.
                ' For example, 305419896 (0x12345678) is retried as 3430008 (0x345678).
                Dim intLowCardID As UInt32 = intCardID And &HFFFFFF
                drUser = gdtUsers.Select($"ID = {intLowCardID} OR ID1 = {intLowCardID} OR ID2 = {intLowCardID} OR ID3 = {intLowCardID}").FirstOrDefault
            End If

            If drUser IsNot Nothing Then
                txtUserName.Text = drUser("Name").ToString
                btnGoToUser.Enabled = True
                intCardUserRedBr = CInt(drUser("RedBr"))
            Else
                txtUserName.Text = My.Resources.IDNotExist
                btnGoToUser.Enabled = False
            End If
            txtID.Text = intCardID.ToString
            ' For ID 305419896 (0x12345678), the 34-bit split gives site 4660 (0x1234) and user
            ' 22136 (0x5678). The 26-bit split gives ID 3430008 (0x345678) and site 52 (0x34),
            ' with the same user code.
            txtSiteCode.Text = (intCardID >> 16).ToString
            txtUserCode.Text = (intCardID And 65535).ToString
            txtID_Wiegand26.Text = (intCardID And 16777215).ToString
            txtSiteCode_Wiegand26.Text = ((intCardID >> 16) And 255).ToString
            txtUserCode_Wiegand26.Text = txtUserCode.Text

            ' Because of AndAlso, the finger slots are only read from the card when its type is 2.
            ' For any other type, both boxes end up unchecked.
            chbFinger1.Checked = (ReadIDResault.CardType = 2) AndAlso USBReader.ReadFingerFromCard(1).ErrorCode = 255
            chbFinger2.Checked = (ReadIDResault.CardType = 2) AndAlso USBReader.ReadFingerFromCard(2).ErrorCode = 255

        Catch ex As Exception
            MessageBox.Show($"{MethodBase.GetCurrentMethod().Name}{vbCrLf}{ex.Message}", btnReadCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The serial-port variant gets only an ID from PROXUSBXSGetCardID and returns silently when
    ''' that reports failure. Unlike ReadCard, it does not fill in the card type or finger boxes, so
    ''' those keep whatever an earlier read left there.
    ''' </summary>
    Private Sub ReadCardPROXUSBXS()

        Dim intCardID As UInt32
        Dim drUser As DataRow

        If Not PROXUSBXSGetCardID(intCardID, MyForm.PROXUSBXS_COMPORT) Then Exit Sub

        ' Uses the same two-step lookup as ReadCard: the full ID first, then its low 24 bits.
        drUser = gdtUsers.Select($"ID = {intCardID} OR ID1 = {intCardID} OR ID2 = {intCardID} OR ID3 = {intCardID}").FirstOrDefault
        If drUser Is Nothing Then
            Dim intLowCardID As UInt32 = intCardID And &HFFFFFF
            drUser = gdtUsers.Select($"ID = {intLowCardID} OR ID1 = {intLowCardID} OR ID2 = {intLowCardID} OR ID3 = {intLowCardID}").FirstOrDefault
        End If
        If drUser IsNot Nothing Then
            txtUserName.Text = drUser("Name").ToString
            btnGoToUser.Enabled = True
            intCardUserRedBr = CInt(drUser("RedBr"))
        Else
            txtUserName.Text = My.Resources.IDNotExist
            btnGoToUser.Enabled = False
        End If

        ' Uses the same site and user code splits as ReadCard. For example, ID 305419896 gives
        ' site 4660 and user 22136 for the 34-bit split, and site 52 for the 26-bit split.
        txtID.Text = intCardID.ToString
        txtSiteCode.Text = (intCardID >> 16).ToString
        txtUserCode.Text = (intCardID And 65535).ToString
        txtID_Wiegand26.Text = (intCardID And 16777215).ToString
        txtSiteCode_Wiegand26.Text = ((intCardID >> 16) And 255).ToString
        txtUserCode_Wiegand26.Text = txtUserCode.Text
    End Sub

End Class
