' Links four card ID slots (txtID and txtID1 to txtID3) to their site code and user code boxes and
' to their 26-bit breakdown labels, and writes a slot's ID onto a DESFire card through one of two
' USB reader paths. Editing an ID refreshes its labels on every change and splits it into the site
' and user boxes on leave. Editing a site or user code rebuilds the ID as site*65536+user, which
' fires the ID's TextChanged handler again. Handlers pick their slot by control Name, so a renamed
' control stops updating its slot, and several handlers reuse txtTMP to hold the sender. Encoding
' goes through GetCardID and the DesktopReader device when one of its three reader models is
' attached, otherwise through the XS serial reader.
Imports System.Threading
Imports DesktopReader
Imports AlveZo.modCustomEncryption
Imports AlveZo.modPROX_USB_XS

Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

#Region "Reader Manipulating"
    ''' <summary>
    ''' Refreshes one slot's labels as a 26-bit view: the ID masked to 24 bits, bits 16 to 23 as
    ''' site code and the low 16 bits as user code. For example, 1234567 (0x12D687) shows 1234567,
    ''' 18 and 54919. Empty, non-numeric or above UInteger.MaxValue text shows three zeros.
    ''' </summary>
    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtID.TextChanged, txtID3.TextChanged, txtID2.TextChanged, txtID1.TextChanged
        ' Conversion errors move on to the next statement instead of raising, so typing never
        ' stops the handler with an exception.
        On Error Resume Next
        txtTMP = sender
        Select Case txtTMP.Name
            Case "txtID"
                If txtID.TextLength = 0 OrElse IsNumeric(txtID.Text) = False OrElse CULng(txtID.Text) > UInteger.MaxValue Then
                    lblID26.Text = "0"
                    lblSiteCode26.Text = "0"
                    lblUserCode26.Text = "0"
                    Return
                Else
                    Dim lTemp As UInteger = CUInt(txtID.Text)
                    ' The 24-bit mask drops bits 24 to 31, so 16777216 shows 0 here while the text
                    ' box still holds the full value.
                    lblID26.Text = (lTemp And &HFFFFFFUI).ToString
                    ' Only 8 bits go into this label, while txtId_Leave puts all upper 16 bits
                    ' into the site code box.
                    lblSiteCode26.Text = ((lTemp >> 16) And &HFFL).ToString
                    lblUserCode26.Text = (lTemp And &HFFFFL).ToString
                    Return
                End If
            Case "txtID1"
                If txtID1.TextLength = 0 OrElse IsNumeric(txtID1.Text) = False OrElse CULng(txtID1.Text) > UInteger.MaxValue Then
                    lblID26_1.Text = "0"
                    lblSiteCode26_1.Text = "0"
                    lblUserCode26_1.Text = "0"
                    Return
                Else
                    Dim lTemp As UInteger = CUInt(txtID1.Text)
                    lblID26_1.Text = (lTemp And &HFFFFFFUI).ToString
                    lblSiteCode26_1.Text = ((lTemp >> 16) And &HFFL).ToString
                    lblUserCode26_1.Text = (lTemp And &HFFFFL).ToString
                    Return
                End If
            Case "txtID2"
                If txtID2.TextLength = 0 OrElse IsNumeric(txtID2.Text) = False OrElse CULng(txtID2.Text) > UInteger.MaxValue Then
                    lblID26_2.Text = "0"
                    lblSiteCode26_2.Text = "0"
                    lblUserCode26_2.Text = "0"
                    Return
                Else
                    Dim lTemp As UInteger = CUInt(txtID2.Text)
                    lblID26_2.Text = (lTemp And &HFFFFFFUI).ToString
                    lblSiteCode26_2.Text = ((lTemp >> 16) And &HFFL).ToString
                    lblUserCode26_2.Text = (lTemp And &HFFFFL).ToString
                    Return
                End If
            Case "txtID3"
                If txtID3.TextLength = 0 OrElse IsNumeric(txtID3.Text) = False OrElse CULng(txtID3.Text) > UInteger.MaxValue Then
                    lblID26_3.Text = "0"
                    lblSiteCode26_3.Text = "0"
                    lblUserCode26_3.Text = "0"
                Else
                    Dim lTemp As UInteger = CUInt(txtID3.Text)
                    lblID26_3.Text = (lTemp And &HFFFFFFUI).ToString
                    lblSiteCode26_3.Text = ((lTemp >> 16) And &HFFL).ToString
                    lblUserCode26_3.Text = (lTemp And &HFFFFL).ToString
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Selects the whole text on focus and on click, and also on hover for txtID alone, so a new
    ''' value replaces the old one instead of being inserted into it.
    ''' </summary>
    Private Sub txtID_Enter(sender As Object, e As EventArgs) Handles txtID.Enter, txtID.MouseEnter, txtID.MouseClick, txtID3.Enter, txtID3.MouseClick, txtID2.Enter, txtID2.MouseClick, txtID1.Enter, txtID1.MouseClick
        Dim txtTemp As TextBox = sender
        txtTemp.SelectAll()
    End Sub

    ''' <summary>
    ''' On leaving an ID box, invalid or out-of-range text becomes "0", then the value is split into
    ''' the slot's site code box (upper 16 bits) and user code box (low 16 bits). For example,
    ''' 1234567 gives 18 and 54919, and 4294967295 gives 65535 and 65535.
    ''' </summary>
    Private Sub txtId_Leave(sender As Object, e As EventArgs) Handles txtID.Leave, txtID3.Leave, txtID2.Leave, txtID1.Leave
        txtTMP = sender
        ' Drops the selection that txtID_Enter made.
        txtTMP.SelectionLength = 0
        ' CLng lets negative values be caught here, so the CUInt conversions below receive a value
        ' in range.
        If txtTMP.TextLength = 0 OrElse IsNumeric(txtTMP.Text) = False OrElse CLng(txtTMP.Text) > UInteger.MaxValue OrElse CLng(txtTMP.Text) < 0 Then
            txtTMP.Text = "0"
        End If
        Select Case txtTMP.Name
            Case "txtID"
                txtSiteCode.Text = (CUInt(txtTMP.Text) >> 16).ToString
                txtUserCode.Text = (CUInt(txtTMP.Text) And &HFFFF).ToString
                Return
            Case "txtID1"
                txtSiteCode1.Text = (CUInt(txtTMP.Text) >> 16).ToString
                txtUserCode1.Text = (CUInt(txtTMP.Text) And &HFFFF).ToString
                Return
            Case "txtID2"
                txtSiteCode2.Text = (CUInt(txtTMP.Text) >> 16).ToString
                txtUserCode2.Text = (CUInt(txtTMP.Text) And &HFFFF).ToString
            Case "txtID3"
                txtSiteCode3.Text = (CUInt(txtTMP.Text) >> 16).ToString
                txtUserCode3.Text = (CUInt(txtTMP.Text) And &HFFFF).ToString
        End Select
    End Sub

    ''' <summary>
    ''' Encodes the ID of the slot whose button was clicked. The value is turned into 4 bytes by
    ''' BitConverter in machine byte order, for example 1234567 becomes 87 D6 12 00 on little-endian
    ''' hardware. Every failure, from validation to reader errors, ends in one message prefixed with
    ''' FailToEncode.
    ''' </summary>
    Private Sub btnEncode_Click(sender As Object, e As EventArgs) Handles btnEncode.Click, btnEncode3.Click, btnEncode2.Click, btnEncode1.Click
        Try
            Dim txtReal As TextBox
            ' Any name not listed, including btnEncode itself, falls back to the first slot.
            Select Case CType(sender, Button).Name
                Case "btnEncode1"
                    txtReal = txtID1
                Case "btnEncode2"
                    txtReal = txtID2
                Case "btnEncode3"
                    txtReal = txtID3
                Case Else
                    txtReal = txtID
            End Select
            ' Zero is refused. Non-numeric text makes CULng throw, which also lands in the Catch
            ' below.
            If txtReal.TextLength = 0 OrElse CULng(txtReal.Text) > UInteger.MaxValue OrElse CUInt(txtReal.Text) = 0 Then Throw New Exception(My.Resources.Suprema118)
            ' The three DesktopReader models take priority; the XS path is used only when none of
            ' them is attached and PROXUSBXSDetected is set.
            If USBReader.AttachedDevice = ConstantsUSB.Devices.B100PROXUSB OrElse USBReader.AttachedDevice = ConstantsUSB.Devices.BIOPROXUSB OrElse USBReader.AttachedDevice = ConstantsUSB.Devices.PROXUSB Then
                EncodeWithPROXUSB(BitConverter.GetBytes(CUInt(txtReal.Text)))
            ElseIf PROXUSBXSDetected Then
                EncodeWithPROXUSBXS(BitConverter.GetBytes(CUInt(txtReal.Text)))
            Else
                Throw New Exception(My.Resources.DesktopReaderNotFound)
            End If
            MsgBox(My.Resources.CardIsEncrypted)
        Catch ex As Exception
            MsgBox($"{My.Resources.FailToEncode}: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ID bytes into file CustomEncryption.FileID of application CustomEncryption.bAppID
    ''' on a DESFire card, using the application key for both the create and the write. A 20 ms
    ''' pause comes before each reader command. Each failing step throws with the reader's error
    ''' name, which btnEncode_Click shows.
    ''' </summary>
    Public Sub EncodeWithPROXUSB(ID As Byte())
        Dim CardInfo = GetCardID(False)
        If CardInfo.IsCard = False Then Throw New Exception(My.Resources.CardNotDetected)
        ' Only a card that reports MifareType 32 is accepted; any other type is reported as not
        ' detected.
        If CardInfo.MifareType <> 32 Then Throw New Exception(My.Resources.CardNotDetected)

        'Create the file
        Thread.Sleep(20)
        Dim Ret = USBReader.DesfireCreateFile(CustomEncryption.bAppID, CustomEncryption.FileID, &H100, 1, CustomEncryption.bAppKey)
        ' DUPLICATE_ERROR is accepted, so a card that already has the file can be written again.
        If Ret <> ConstantsUSB.ErrorCodes.OK AndAlso Ret <> ConstantsUSB.ErrorCodes.DUPLICATE_ERROR Then Throw New Exception($"Failed to create file: {[Enum].GetName(GetType(ConstantsUSB.ErrorCodes), Ret)}")

        'Write to the file
        Thread.Sleep(20)
        Ret = USBReader.DesfireWriteFile(CustomEncryption.bAppID, CustomEncryption.FileID, CustomEncryption.Offset, ID, 1, CustomEncryption.bAppKey)
        If Ret <> ConstantsUSB.ErrorCodes.OK Then Throw New Exception($"Failed to write to file: {[Enum].GetName(GetType(ConstantsUSB.ErrorCodes), Ret)}")
    End Sub

    ''' <summary>
    ''' Builds a 7-byte payload (Data(6) has indexes 0 to 6) with the ID in the first four bytes and
    ''' three zero bytes after it, and sends it as command &amp;H80 to the XS reader's port.
    ''' </summary>
    Public Sub EncodeWithPROXUSBXS(ID As Byte())
        Dim Data(6) As Byte
        Buffer.BlockCopy(ID, 0, Data, 0, 4)

        Dim Response = ExchangeMessage(&H80, Data, PROXUSBXS_COMPORT)
        If Response Is Nothing Then Throw New Exception(My.Resources.NoResponse)
        ' A first response byte of 0 means success; any other value is thrown as the matching
        ' ReaderErrorCodesUSB name.
        If Response(0) <> 0 Then Throw New Exception($"{[Enum].GetName(GetType(ReaderErrorCodesUSB), Response(0))}")
    End Sub

    ''' <summary>
    ''' Reads the card on the DesktopReader device. IsCard stays False when no device is attached,
    ''' when the read fails, or when the card is not DESFire, and the non-DESFire case also shows a
    ''' message. With getDetails set, the card's size and version are read as well.
    ''' </summary>
    Friend Overloads Function GetCardID(getDetails As Boolean) As frmGen2_Setup.CardIDDetails
        Dim CardInfo As New frmGen2_Setup.CardIDDetails
        CardInfo.IsCard = False
        If USBReader.AttachedDevice = ConstantsUSB.Devices.NONE Then Return CardInfo

        Dim tmpResault = USBReader.ReadCardID(2)
        If tmpResault.ErrorCode <> ConstantsUSB.ErrorCodes.OK Then Return CardInfo
        Select Case tmpResault.MifareType
            Case ConstantsUSB.MifareTypes.Desfire
                If getDetails Then
                    Dim BlockData As ConstantsUSB.ReadBlockResault = USBReader.GetCardProperties()
                    If BlockData.ErrorCode = ConstantsUSB.ErrorCodes.OK Then
                        ' Size comes from byte 5 of the properties: 2 to the power of (byte>>1),
                        ' and an odd byte adds half the gap down to the next lower power. For
                        ' example, 0x18 gives 4096, and 0x19 gives 4096+(4096-2048)/2 = 5120.
                        Dim tmpValue As Integer = 2 ^ (BlockData.BlockData(5) >> 1)
                        If BlockData.BlockData(5) And 1 Then tmpValue += CInt((tmpValue - 2 ^ ((BlockData.BlockData(5) >> 1) - 1)) / 2)
                        CardInfo.Size = tmpValue
                        ' The version is "EV" followed by byte 10 in decimal, so a 2 gives "EV2".
                        CardInfo.Version = $"EV{BlockData.BlockData(10)}"
                    End If
                End If
            Case Else
                MsgBox($"{My.Resources.CardNoDesfire}: {[Enum].GetName(GetType(ConstantsUSB.MifareTypes), tmpResault.MifareType)}")
                Return CardInfo
        End Select

        CardInfo.IDBytes = tmpResault.ID
        ' Resizing pads a shorter ID with zero bytes and cuts a longer one, so IDBytes always
        ' holds 7 bytes.
        Array.Resize(CardInfo.IDBytes, 7)
        ' Produces 14 uppercase hex digits with the dashes removed, for example "04A1B2C3D4E5F6".
        CardInfo.IDString = Replace(BitConverter.ToString(CardInfo.IDBytes), "-", "")
        CardInfo.MifareType = tmpResault.MifareType
        ' IsCard is set only after every other field has been filled.
        CardInfo.IsCard = True
        Return CardInfo
    End Function

    ''' <summary>
    ''' While a site code is typed, rebuilds the slot's ID. A site code above 65535 resets to 0, and
    ''' an empty user code becomes 0. Empty or non-numeric text returns early, so a half-typed value
    ''' is not overwritten. For example, site 18 with user 54919 gives 1234567, and that change
    ''' refreshes the labels through txtId_TextChanged.
    ''' </summary>
    Private Sub txtSiteCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSiteCode.KeyUp, txtSiteCode3.KeyUp, txtSiteCode2.KeyUp, txtSiteCode1.KeyUp
        txtTMP = sender
        If txtTMP.TextLength = 0 OrElse IsNumeric(txtTMP.Text) = False Then Return
        Select Case txtTMP.Name
            Case "txtSiteCode"
                If CInt(txtSiteCode.Text) > UShort.MaxValue Then txtSiteCode.Text = "0"
                If txtUserCode.TextLength = 0 Then txtUserCode.Text = "0"
                ' The Long literal keeps the product from overflowing; the largest valid result is
                ' 65535*65536+65535 = 4294967295, which is UInteger.MaxValue.
                txtID.Text = (CUInt(txtSiteCode.Text) * 65536L + CUInt(txtUserCode.Text)).ToString
                Return
            Case "txtSiteCode1"
                If CInt(txtSiteCode1.Text) > UShort.MaxValue Then txtSiteCode1.Text = "0"
                If txtUserCode1.TextLength = 0 Then txtUserCode1.Text = "0"
                txtID1.Text = (CUInt(txtSiteCode1.Text) * 65536L + CUInt(txtUserCode1.Text)).ToString
                Return
            Case "txtSiteCode2"
                If CInt(txtSiteCode2.Text) > UShort.MaxValue Then txtSiteCode2.Text = "0"
                If txtUserCode2.TextLength = 0 Then txtUserCode2.Text = "0"
                txtID2.Text = (CUInt(txtSiteCode2.Text) * 65536L + CUInt(txtUserCode2.Text)).ToString
            Case "txtSiteCode3"
                If CInt(txtSiteCode3.Text) > UShort.MaxValue Then txtSiteCode3.Text = "0"
                If txtUserCode3.TextLength = 0 Then txtUserCode3.Text = "0"
                txtID3.Text = (CUInt(txtSiteCode3.Text) * 65536L + CUInt(txtUserCode3.Text)).ToString
        End Select
    End Sub

    ''' <summary>
    ''' On leaving a site box, empty or non-numeric text becomes "0", a user code above 65535 resets
    ''' to 0, and the slot's ID is recomputed.
    ''' </summary>
    Private Sub txtSiteCode_Leave(sender As Object, e As EventArgs) Handles txtSiteCode.Leave, txtSiteCode3.Leave, txtSiteCode2.Leave, txtSiteCode1.Leave
        txtTMP = sender
        If txtTMP.TextLength = 0 Or IsNumeric(txtTMP.Text) = False Then txtTMP.Text = "0"
        Select Case txtTMP.Name
            Case "txtSiteCode"
                If CInt(txtUserCode.Text) > UShort.MaxValue Then txtUserCode.Text = "0"
                txtID.Text = (CUInt(txtSiteCode.Text) * 65536L + CUInt(txtUserCode.Text)).ToString
                Return
            Case "txtSiteCode1"
                If CInt(txtUserCode1.Text) > UShort.MaxValue Then txtUserCode1.Text = "0"
                txtID1.Text = (CUInt(txtSiteCode1.Text) * 65536L + CUInt(txtUserCode1.Text)).ToString
                Return
            Case "txtSiteCode2"
                If CInt(txtUserCode2.Text) > UShort.MaxValue Then txtUserCode2.Text = "0"
                txtID2.Text = (CUInt(txtSiteCode2.Text) * 65536L + CUInt(txtUserCode2.Text)).ToString
            Case "txtSiteCode3"
                If CInt(txtUserCode3.Text) > UShort.MaxValue Then txtUserCode3.Text = "0"
                txtID3.Text = (CUInt(txtSiteCode3.Text) * 65536L + CUInt(txtUserCode3.Text)).ToString
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors txtSiteCode_KeyUp with the roles swapped: a user code above 65535 resets to 0 and an
    ''' empty site code becomes 0. For example, site 1 with user 2 gives 65538.
    ''' </summary>
    Private Sub txtUserCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtUserCode.KeyUp, txtUserCode3.KeyUp, txtUserCode2.KeyUp, txtUserCode1.KeyUp
        txtTMP = sender
        If txtTMP.TextLength = 0 OrElse IsNumeric(txtTMP.Text) = False Then Return
        Select Case txtTMP.Name
            Case "txtUserCode"
                If CInt(txtUserCode.Text) > UShort.MaxValue Then txtUserCode.Text = "0"
                If txtSiteCode.TextLength = 0 Then txtSiteCode.Text = "0"
                txtID.Text = (CUInt(txtSiteCode.Text) * 65536L + CUInt(txtUserCode.Text)).ToString
            Case "txtUserCode1"
                If CInt(txtUserCode1.Text) > UShort.MaxValue Then txtUserCode1.Text = "0"
                If txtSiteCode1.TextLength = 0 Then txtSiteCode1.Text = "0"
                txtID1.Text = (CUInt(txtSiteCode1.Text) * 65536L + CUInt(txtUserCode1.Text)).ToString
            Case "txtUserCode2"
                If CInt(txtUserCode2.Text) > UShort.MaxValue Then txtUserCode2.Text = "0"
                If txtSiteCode2.TextLength = 0 Then txtSiteCode2.Text = "0"
                txtID2.Text = (CUInt(txtSiteCode2.Text) * 65536L + CUInt(txtUserCode2.Text)).ToString
            Case "txtUserCode3"
                If CInt(txtUserCode3.Text) > UShort.MaxValue Then txtUserCode3.Text = "0"
                If txtSiteCode3.TextLength = 0 Then txtSiteCode3.Text = "0"
                txtID3.Text = (CUInt(txtSiteCode3.Text) * 65536L + CUInt(txtUserCode3.Text)).ToString
        End Select
    End Sub

    ''' <summary>
    ''' On leaving a user box, its text is normalized to a number of at most 65535 and the ID is
    ''' recomputed; with site 0 the ID equals the user code.
    ''' </summary>
    Private Sub txtUserCode_Leave(sender As Object, e As EventArgs) Handles txtUserCode.Leave, txtUserCode3.Leave, txtUserCode2.Leave, txtUserCode1.Leave
        txtTMP = sender
        If txtTMP.TextLength = 0 Or IsNumeric(txtTMP.Text) = False Then txtTMP.Text = "0"
        Select Case txtTMP.Name
            Case "txtUserCode"
                If CInt(txtUserCode.Text) > UShort.MaxValue Then txtUserCode.Text = "0"
                txtID.Text = (CUInt(txtSiteCode.Text) * 65536L + CUInt(txtUserCode.Text)).ToString
            Case "txtUserCode1"
                If CInt(txtUserCode1.Text) > UShort.MaxValue Then txtUserCode1.Text = "0"
                txtID1.Text = (CUInt(txtSiteCode1.Text) * 65536L + CUInt(txtUserCode1.Text)).ToString
            Case "txtUserCode2"
                If CInt(txtUserCode2.Text) > UShort.MaxValue Then txtUserCode2.Text = "0"
                txtID2.Text = (CUInt(txtSiteCode2.Text) * 65536L + CUInt(txtUserCode2.Text)).ToString
            Case "txtUserCode3"
                If CInt(txtUserCode3.Text) > UShort.MaxValue Then txtUserCode3.Text = "0"
                txtID3.Text = (CUInt(txtSiteCode3.Text) * 65536L + CUInt(txtUserCode3.Text)).ToString
        End Select
    End Sub

    ''' <summary>
    ''' Shows the icon from ilIDTypes at the selected value and sets the rolling-code button from
    ''' fnHasRemote. Type 7 switches the read button to the car plate icon and always enables it.
    ''' Any other type shows the reader icon and enables the button only when a DesktopReader device
    ''' is attached or PROXUSBXSDetected is set.
    ''' </summary>
    Private Sub cbIDType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIDType.SelectedIndexChanged
        pbType.Image = ilIDTypes.Images(CInt(cbIDType.SelectedValue))
        btnResetRollingCode.Visible = fnHasRemote()
        If CByte(cbIDType.SelectedValue) = 7 Then
            btnReadCardID.BackgroundImage = ilIkoni48.Images("CarPlate")
            btnReadCardID.Enabled = True
        Else
            btnReadCardID.BackgroundImage = ilIkoni.Images("USBReaderCSN")
            btnReadCardID.Enabled = USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE OrElse PROXUSBXSDetected
        End If
    End Sub

    ''' <summary>
    ''' Same as the main slot's handler for slot 1, except the type 7 test reads SelectedIndex, so
    ''' it follows list position while the icon still follows SelectedValue.
    ''' </summary>
    Private Sub cbIDType1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIDType1.SelectedIndexChanged
        pbType1.Image = ilIDTypes.Images(CInt(cbIDType1.SelectedValue))
        btnResetRollingCode.Visible = fnHasRemote()
        If CByte(cbIDType1.SelectedIndex) = 7 Then
            btnReadCardID_1.BackgroundImage = ilIkoni48.Images("CarPlate")
            btnReadCardID_1.Enabled = True
        Else
            btnReadCardID_1.BackgroundImage = ilIkoni.Images("USBReaderCSN")
            btnReadCardID_1.Enabled = USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE OrElse PROXUSBXSDetected
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 version of the handler above, also testing list position 7.
    ''' </summary>
    Private Sub cbIDType2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIDType2.SelectedIndexChanged
        pbType2.Image = ilIDTypes.Images(CInt(cbIDType2.SelectedValue))
        btnResetRollingCode.Visible = fnHasRemote()
        If CByte(cbIDType2.SelectedIndex) = 7 Then
            btnReadCardID_2.BackgroundImage = ilIkoni48.Images("CarPlate")
            btnReadCardID_2.Enabled = True
        Else
            btnReadCardID_2.BackgroundImage = ilIkoni.Images("USBReaderCSN")
            btnReadCardID_2.Enabled = USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE OrElse PROXUSBXSDetected
        End If
    End Sub

    ''' <summary>
    ''' Slot 3 version of the handler above, also testing list position 7.
    ''' </summary>
    Private Sub cbIDType3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIDType3.SelectedIndexChanged
        pbType3.Image = ilIDTypes.Images(CInt(cbIDType3.SelectedValue))
        btnResetRollingCode.Visible = fnHasRemote()
        If CByte(cbIDType3.SelectedIndex) = 7 Then
            btnReadCardID_3.BackgroundImage = ilIkoni48.Images("CarPlate")
            btnReadCardID_3.Enabled = True
        Else
            btnReadCardID_3.BackgroundImage = ilIkoni.Images("USBReaderCSN")
            btnReadCardID_3.Enabled = USBReader.AttachedDevice <> ConstantsUSB.Devices.NONE OrElse PROXUSBXSDetected
        End If
    End Sub
#End Region
End Class
