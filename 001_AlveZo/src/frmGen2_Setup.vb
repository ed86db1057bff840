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
        ' The Finally block makes sure the base Form still releases its window handle even if
        ' disposing the component container throws.
        Try
            ' Components are disposed only on an explicit Dispose call. When disposing is False
            ' the call comes from the finalizer, and other managed objects may already be
            ' finalized. The components field stays Nothing if the form owns no container
            ' components.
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
    ''' ReadOnly fields can be assigned only in a constructor or initializer. Any of them not set
    ''' there stays Nothing, zero or False for the life of the form.
    ''' </summary>
    Private ReadOnly ProductCode As Integer
    Friend ReadOnly EncryptDir As String
    Friend ReadOnly ReaderSettingsFileExtension As String
    ''' <summary>
    ''' Each pair holds a String key and a Byte value, so values are limited to 0 to 255. A List,
    ''' unlike a Dictionary, also accepts duplicate keys.
    ''' </summary>
    Private ReadOnly PinLengthList As List(Of KeyValuePair(Of String, Byte))
    Private ReadOnly ReaderName As String
    Private ReadOnly ReaderType As Integer
    Private ReadOnly AccessMode As Integer
    Private ReadOnly WiegandEWS As Integer
    Private OtkaziUpdate As Boolean
    Friend ReadOnly CardWiegandList As List(Of KeyValuePair(Of String, Byte))
    Private ReadOnly Modes As List(Of KeyValuePair(Of String, Byte))
    ''' <summary>
    ''' ReadOnly on an array fixes only the reference, and its elements can still be overwritten.
    ''' </summary>
    Private ReadOnly DeviceAddress() As Byte
    Private disableUsbNotification As Boolean
    Private ReadOnly DescriptionDefaultText As String
    Private ReadOnly connectToDeviceText As String
    Private _serialNumber As String
    Private ReadOnly _serialNumberBytes() As Byte
    ''' <summary>
    ''' The field holds 0 until the first assignment, and that 0 cannot be told apart from a stored
    ''' error code of 0.
    ''' </summary>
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
    ''' <summary>
    ''' USBReader and Options are not ReadOnly, so they can be replaced after construction, and they
    ''' are Nothing until first assigned.
    ''' </summary>
    Private USBReader As Reader
    Private Options As ReaderOptions
    ''' <summary>
    ''' All seven lists are declared in one statement and are Nothing until assigned. Reading one
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Private MifareReaders, EMReaders, KeypadReaders, BLEReaders, ReadersWithBlueLED, ReadersWithBlueKeypad, ReaderswithOrangeBacklight As List(Of Integer)

    ''' <summary>
    ''' WM_DEVICECHANGE is the Windows message sent to top-level windows when hardware is added or
    ''' removed. It arrives through the window procedure, not as a form event.
    ''' </summary>
    Private Const WM_DEVICECHANGE As Integer = &H219
    ''' <summary>
    ''' DBT_DEVICEARRIVAL and DBT_DEVICEREMOVE arrive as the wParam of WM_DEVICECHANGE. Other wParam
    ''' values use the same message, so the value must be checked before acting.
    ''' </summary>
    Private Const DBT_DEVICEARRIVAL As Integer = &H8000
    Private Const DBT_DEVICEREMOVE As Integer = &H8004

    'Desfire
    Private ReadOnly systemIdentifier As String
    Private ReadOnly ApplicationIDString As String
    Private ReadOnly AppID As Byte()
    Private ReadOnly FileID As Byte

End Class
