' Sets up a reader and connects to it. The constructor must call InitializeComponent first,
' because it then reads the designer's label text and combo items. It builds the lists that pair
' display text with a byte value, binds the lists to combo boxes, works out feature flags from the
' reader type and subscribes to the USB reader's events. On Load the form applies resources and
' defaults, shows the disconnected state, lists the firmware files for the product and fills the
' port list. On closing it closes the port, then detaches and disposes the USB reader.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolTip
Imports DesktopReader
Imports MaterialSkin
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGen2_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is only disposed on an explicit Dispose call (disposing True), not
            ' when a finalizer runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAboutDesktopReader As Label
    Friend WithEvents flpConfigButtons As FlowLayoutPanel
    Friend WithEvents btnExportConfig As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnImportConfig As MaterialSkin.Controls.MaterialButton
    Friend WithEvents ProgressBarConnect As MaterialSkin.Controls.MaterialProgressBar
    Friend WithEvents btnSendConfig As MaterialSkin.Controls.MaterialButton
    Friend WithEvents LabelDeviceInfo As Label
    Friend WithEvents btnCreateConfigCard As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnEraseConfigCard As MaterialSkin.Controls.MaterialButton
    Friend WithEvents lblUseDesfireCard As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents comboPorts As ComboBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents btnConnectToDevice As MaterialSkin.Controls.MaterialButton
    Friend WithEvents MaterialTabSelector1 As MaterialSkin.Controls.MaterialTabSelector
    Friend WithEvents TabDeviceConfiguration As MaterialSkin.Controls.MaterialTabControl
    Friend WithEvents tabConfiguration As TabPage
    Friend WithEvents ComboBoxPINLength As ComboBox
    Friend WithEvents lblPINLength As Label
    Friend WithEvents CheckBacklight As CheckBox
    Friend WithEvents CheckBoxBuzzer As CheckBox
    Friend WithEvents lblSerialPort As Label
    Friend WithEvents lblConnectionStatus As Label
    Friend WithEvents lblNewPassword As Label
    Friend WithEvents lblConfirmNewPassword As Label
    Friend WithEvents lblBlueText As Label
    Friend WithEvents TrackBarBlue As MaterialSkin.Controls.MaterialSlider
    Friend WithEvents lblBlue As Label
    Friend WithEvents flpBLECommands As FlowLayoutPanel
    Friend WithEvents ComboBLE As ComboBox
    Friend WithEvents btnGetBLEConfig As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnBLEFirmwareUpdate As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnResetBle As MaterialSkin.Controls.MaterialButton

    ''' <summary>
    ''' Used on Load to find the firmware folder and file-name pattern for this product.
    ''' </summary>
    Private ReadOnly ProductCode As Integer
    ''' <summary>
    ''' Set in the constructor to a "Readers" folder under the application directory.
    ''' </summary>
    Friend ReadOnly EncryptDir As String
    Friend ReadOnly ReaderSettingsFileExtension As String
    ''' <summary>
    ''' Holds the keys "4" to "8", each with the same number as its byte value.
    ''' </summary>
    Private ReadOnly PinLengthList As List(Of KeyValuePair(Of String, Byte))
    Private ReadOnly ReaderName As String
    Private ReadOnly ReaderType As Integer
    Private ReadOnly AccessMode As Integer
    Private ReadOnly WiegandEWS As Integer
    ''' <summary>
    ''' Set to True when the form closes. The shown code never sets it back.
    ''' </summary>
    Private OtkaziUpdate As Boolean
    ''' <summary>
    ''' Pairs text such as "Wiegand 26" with the bit count 26 as a byte.
    ''' </summary>
    Friend ReadOnly CardWiegandList As List(Of KeyValuePair(Of String, Byte))
    Private ReadOnly Modes As List(Of KeyValuePair(Of String, Byte))
    ''' <summary>
    ''' Allocated as four bytes in the constructor.
    ''' </summary>
    Private ReadOnly DeviceAddress() As Byte
    Private disableUsbNotification As Boolean
    Private ReadOnly DescriptionDefaultText As String
    Private ReadOnly connectToDeviceText As String
    Private _serialNumber As String
    Private ReadOnly _serialNumberBytes() As Byte
    Private lastConnectionError As Byte

    Friend ReadOnly Reader13MHzCard As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly Reader125KHzCard As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly EMFrequency As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly MifareModes As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly OSDPSpeeds As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly OSDPAddresses As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly WiegandModes As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly RS485BaudRates As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly TxAmp As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly TxResidualCarrier As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly RxGain As List(Of KeyValuePair(Of String, Byte))
    Friend ReadOnly RxCutoffFreq As List(Of KeyValuePair(Of String, Byte))
    Private USBReader As Reader
    Private Options As ReaderOptions
    ''' <summary>
    ''' Each list holds reader type codes. The constructor sets the matching Options flag when
    ''' ReaderType is in a list.
    ''' </summary>
    Private MifareReaders, EMReaders, KeypadReaders, BLEReaders, ReadersWithBlueLED, ReadersWithBlueKeypad, ReaderswithOrangeBacklight As List(Of Integer)

    Private Const DBT_DEVICEARRIVAL As Integer = &H8000
    Private Const DBT_DEVICEREMOVE As Integer = &H8004

    'Desfire
    Private ReadOnly systemIdentifier As String
    Private ReadOnly ApplicationIDString As String
    Private ReadOnly AppID As Byte()
    Private ReadOnly FileID As Byte

    ''' <summary>
    ''' InitializeComponent has to run before the rest of the constructor, because later steps read
    ''' lblAboutDesktopReader.Text and the Items of several combos.
    ''' </summary>
    Public Sub New(ByVal _ReaderName As String, ByVal _ReaderType As Integer, ByVal _AccessMode As Integer, ByVal _WiegandEWS As Integer, ByVal _ProductCode As Integer)
        InitializeComponent()

        ReaderName = _ReaderName
        ReaderType = _ReaderType
        AccessMode = _AccessMode
        WiegandEWS = _WiegandEWS
        ProductCode = _ProductCode

        EncryptDir = IO.Path.Combine(My.Application.Info.DirectoryPath, "Readers")
        ReaderSettingsFileExtension = "rcfg"
        DeviceAddress = New Byte(3) {}
        _serialNumberBytes = New Byte(3) {}
        connectToDeviceText = "Connect device"
        ' Keeps the label's designer-set text as the default description.
        DescriptionDefaultText = lblAboutDesktopReader.Text

        'DESFire aplikacija na konfiguraciskata karticka
        systemIdentifier = "4D454C4E455A4F"
        ApplicationIDString = "F52100"
        ' The application ID hex string is turned into bytes once here by HexStringToByteArray.
        AppID = HexStringToByteArray(ApplicationIDString)
        FileID = 1

        ' Listite na opciite: tekstot od stavkite na combo-ata, vrednosta e nivniot reden broj
        Reader13MHzCard = fnIndexList(ComboBoxMifare.Items)
        Reader125KHzCard = fnIndexList(ComboBox125KHz.Items)
        EMFrequency = fnIndexList(ComboBoxEM400.Items)
        ' Unlike the lists above, these modes come from ReaderConstants rather than from a combo's
        ' items.
        MifareModes = ReaderConstants.MifareModes
        Modes = New List(Of KeyValuePair(Of String, Byte)) From {
            New KeyValuePair(Of String, Byte)("OSDP", InterfaceModes.OSDP),
            New KeyValuePair(Of String, Byte)("WS4", InterfaceModes.WS4),
            New KeyValuePair(Of String, Byte)("Wiegand, RS485", InterfaceModes.Wiegand)}
        WiegandModes = New List(Of KeyValuePair(Of String, Byte))
        ' Each enum member's name becomes the key. CByte throws OverflowException if a member's
        ' value is outside 0 to 255.
        For Each wm As frmShowSettings.WiegandModes In [Enum].GetValues(GetType(frmShowSettings.WiegandModes))
            WiegandModes.Add(New KeyValuePair(Of String, Byte)(wm.ToString, CByte(wm)))
        Next
        CardWiegandList = New List(Of KeyValuePair(Of String, Byte))
        ' Gives four entries, for example "Wiegand 34" paired with 34.
        For Each intBits As Integer In {26, 32, 34, 37}
            CardWiegandList.Add(New KeyValuePair(Of String, Byte)("Wiegand " & intBits.ToString, CByte(intBits)))
        Next
        PinLengthList = New List(Of KeyValuePair(Of String, Byte))
        For i As Integer = 4 To 8
            PinLengthList.Add(New KeyValuePair(Of String, Byte)(i.ToString, CByte(i)))
        Next
        OSDPSpeeds = New List(Of KeyValuePair(Of String, Byte))
        RS485BaudRates = New List(Of KeyValuePair(Of String, Byte))
        Dim arrBaud() As String = {"9600", "19200", "38400", "57600", "115200"}
        ' Both lists use the array index as the value, not the baud rate. For example, "9600" maps
        ' to 0 and "115200" maps to 4.
        For i As Integer = 0 To arrBaud.Length - 1
            OSDPSpeeds.Add(New KeyValuePair(Of String, Byte)(arrBaud(i), CByte(i)))
            RS485BaudRates.Add(New KeyValuePair(Of String, Byte)(arrBaud(i), CByte(i)))
        Next
        ' fnNumberList includes both ends, so this gives 127 entries. Each of the (0, 3) lists
        ' below gives 4.
        OSDPAddresses = fnNumberList(0, 126)
        TxAmp = fnNumberList(0, 3)
        TxResidualCarrier = fnNumberList(0, 31)
        RxGain = fnNumberList(0, 3)
        RxCutoffFreq = fnNumberList(0, 3)
        ' The Bluetooth power item is the settings byte 17 itself (SetDefaults selects item 0, LoadSetting item n for byte n)
        ComboBLE.Items.AddRange(fnNumberList(0, 255).Select(Function(kvp) CObj(kvp.Key)).ToArray)

        ' With DisplayMember "Key" the combo shows the text, and with ValueMember "Value"
        ' SelectedValue returns the byte.
        ComboMifareMode.DataSource = New BindingSource(MifareModes, Nothing)
        ComboMifareMode.DisplayMember = "Key"
        ComboMifareMode.ValueMember = "Value"
        ComboBoxPINLength.DataSource = New BindingSource(PinLengthList, Nothing)
        ComboBoxPINLength.DisplayMember = "Key"
        ComboBoxPINLength.ValueMember = "Value"

        ' Gen2 citacite (tipovite so Wiegand izlez) citaat 13.56 MHz i 125 KHz kartici
        MifareReaders = New List(Of Integer) From {17, 18, 20, 21, 22, 24}
        EMReaders = New List(Of Integer) From {17, 18, 20, 21, 22, 24}
        KeypadReaders = New List(Of Integer) From {18, 21, 24}
        BLEReaders = New List(Of Integer)
        ReadersWithBlueLED = New List(Of Integer)
        ReadersWithBlueKeypad = New List(Of Integer)
        ReaderswithOrangeBacklight = New List(Of Integer)
        ' The flags come from list membership. For example, type 21 is in the Mifare, EM and
        ' keypad lists, so all three flags are set, while type 17 gets no keypad.
        Options.MHz13 = MifareReaders.Contains(ReaderType)
        Options.KHz125 = EMReaders.Contains(ReaderType)
        Options.Keypad = KeypadReaders.Contains(ReaderType)
        Options.BLE = BLEReaders.Contains(ReaderType)
        Options.BlueLED = ReadersWithBlueLED.Contains(ReaderType)
        Options.BlueKeypad = ReadersWithBlueKeypad.Contains(ReaderType)
        Options.OrangeBacklight = ReaderswithOrangeBacklight.Contains(ReaderType)
        ' BlueBacklight is always the opposite of OrangeBacklight, so exactly one backlight flag
        ' is True.
        Options.BlueBacklight = Not Options.OrangeBacklight

        ' This handler is attached by AddHandler rather than by a Handles clause.
        AddHandler CheckBacklight.CheckedChanged, AddressOf CheckBacklight_CheckedChanged
        ' One shared MouseWheel handler is attached to every listed combo, including the port and
        ' firmware combos.
        For Each cb As ComboBox In {ComboBoxMifare, ComboBox125KHz, ComboBoxEM400, ComboMifareMode, ComboBoxPINLength, ComboBLE, comboPorts, comboFirmware}
            AddHandler cb.MouseWheel, AddressOf ComboBox_MouseWheel
        Next

        ' The handler is attached right after the reader is created, so USB events from it go to
        ' USBEventHandler until the form closes.
        USBReader = New Reader
        AddHandler USBReader.USBEvent, AddressOf USBEventHandler
    End Sub

    ''' <summary>
    ''' The value is the item's position. CByte throws if a collection has more than 256 items.
    ''' </summary>
    Private Shared Function fnIndexList(ByVal items As ComboBox.ObjectCollection) As List(Of KeyValuePair(Of String, Byte))
        Dim listX As New List(Of KeyValuePair(Of String, Byte))
        For i As Integer = 0 To items.Count - 1
            listX.Add(New KeyValuePair(Of String, Byte)(items(i).ToString, CByte(i)))
        Next
        Return listX
    End Function

    ''' <summary>
    ''' Both bounds are included. CByte throws OverflowException for any number outside 0 to 255.
    ''' </summary>
    Private Shared Function fnNumberList(ByVal intOd As Integer, ByVal intDo As Integer) As List(Of KeyValuePair(Of String, Byte))
        Dim listX As New List(Of KeyValuePair(Of String, Byte))
        For i As Integer = intOd To intDo
            listX.Add(New KeyValuePair(Of String, Byte)(i.ToString, CByte(i)))
        Next
        Return listX
    End Function

    ''' <summary>
    ''' The order matters: resources and the title come first, then defaults and the disconnected
    ''' display, then controls are enabled or disabled according to whether a device is attached.
    ''' </summary>
    Private Sub frmGen2_Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            subResourcesInitialization(Me, 0, Me.Name)
            Text = ReaderName
            btnConnectToDevice.Text = connectToDeviceText
            SetDefaults()
            DisplayConnectionState(False)
            EnableControl(USBReader.AttachedDevice)

            comboFirmware.Items.Clear()
            ' Looks in Products\<ProductCode> under the application directory. If the folder is
            ' missing, the firmware combo stays empty.
            Dim strProductDir As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Products", ProductCode.ToString)
            If IO.Directory.Exists(strProductDir) Then
                ' With ProductCode 5 the pattern is "p5_v*.xhc". A file named "p5_v1.2.xhc" gives
                ' the name "p5_v1.2".
                For Each strFile As String In IO.Directory.GetFiles(strProductDir, "p" & ProductCode.ToString & "_v*.xhc")
                    Dim strIme As String = IO.Path.GetFileNameWithoutExtension(strFile)
                    ' Keeps the text after the first "_v", so "p5_v1.2" adds "1.2" to the combo.
                    comboFirmware.Items.Add(strIme.Substring(strIme.IndexOf("_v") + 2))
                Next
            End If

            ' Called directly with Nothing arguments so the port list is filled before the user
            ' first opens it.
            comboPorts_DropDown(Nothing, Nothing)
        Catch ex As Exception
            ' Any failure during Load is logged to the event table instead of being thrown, and
            ' the form still opens.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the port list each time the drop-down opens, so ports added since the last look
    ''' appear.
    ''' </summary>
    Private Sub comboPorts_DropDown(sender As Object, e As EventArgs) Handles comboPorts.DropDown
        displayports()
    End Sub

    ''' <summary>
    ''' The steps run in order: set the flag, reset the button text, close the port, then detach the
    ''' USB handler before disposing the reader, so no further USB events reach this form.
    ''' </summary>
    Private Sub frmGen2_Setup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            OtkaziUpdate = True
            btnConnectToDevice.Text = connectToDeviceText
            ClosePortDependFromConnectButton()
            If USBReader IsNot Nothing Then
                RemoveHandler USBReader.USBEvent, AddressOf USBEventHandler
                USBReader.Dispose()
            End If
        Catch ex As Exception
            ' A failure here is only logged. The close still goes ahead, because e.Cancel is not
            ' set.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
