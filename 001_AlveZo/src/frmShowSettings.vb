' Turns a raw settings byte array read from a device into a multi-line text report and shows it in
' a text box. Each value sits at a fixed offset in the array, grouped in blocks: general settings
' from 0, OSDP from 32, Wiegand from 64, RS485 from 96 and the WS4 name from 128. Coded bytes are
' turned into labels by searching lookup lists held on the setup form passed in. Other bytes are
' printed as numbers, or as ON/OFF style flags.
Imports System.Text

Public Class frmShowSettings
    ''' <summary>
    ''' Maps the mode byte at index 0 to its label. List.Find returns a default pair when nothing
    ''' matches, so an unknown value prints an empty label instead of failing.
    ''' </summary>
    Friend ReadOnly Modes As New List(Of KeyValuePair(Of String, Byte)) From {
            New KeyValuePair(Of String, Byte)("OSDP", 0),
            New KeyValuePair(Of String, Byte)("WS4", 1),
            New KeyValuePair(Of String, Byte)("Wiegand, RS485", 2)
        }

    ''' <summary>
    ''' SettingList must hold at least 144 bytes, because the WS4 name read covers indices 128
    ''' through 143. A shorter array throws an exception. frmX only supplies the lookup lists.
    ''' </summary>
    Public Sub New(frmX As frmGen2_Setup, SettingList As Byte())
        InitializeComponent()
        Dim stmp As String = "*** General settings ***"
        stmp = stmp & String.Format("{0}Mode: {1}", vbCrLf, Modes.Find(Function(kvp) kvp.Value = SettingList(0)).Key)
        stmp = stmp & String.Format("{0}13.5 MHZ reading: {1}", vbCrLf, frmX.Reader13MHzCard.Find(Function(kvp) kvp.Value = SettingList(1)).Key)
        stmp = stmp & String.Format("{0}125 KHZ reading: {1}", vbCrLf, frmX.Reader125KHzCard.Find(Function(kvp) kvp.Value = SettingList(2)).Key)
        ' Byte times the Integer literal 2 widens to Integer, so nothing overflows. The integer
        ' division scales 0–250 to 0–100, for example 128*2\5 = 256\5 = 51.
        stmp = stmp & String.Format("{0}Red intensity: {1} %", vbCrLf, SettingList(3) * 2 \ 5)
        stmp = stmp & String.Format("{0}Green intensity: {1} %", vbCrLf, SettingList(4) * 2 \ 5)
        stmp = stmp & String.Format("{0}Buzzer volume: {1} %", vbCrLf, SettingList(5) * 2 \ 5)
        stmp = stmp & String.Format("{0}Backlight: {1}", vbCrLf, If(SettingList(6) = 0, "OFF", "ON"))
        stmp = stmp & String.Format("{0}EM Base frequency: {1} KHz", vbCrLf, frmX.EMFrequency.Find(Function(kvp) kvp.Value = SettingList(7)).Key)
        ' The HID frequency is looked up in the same EMFrequency list as the EM frequency.
        stmp = stmp & String.Format("{0}HID 125 KHz Base frequency: {1} KHz", vbCrLf, frmX.EMFrequency.Find(Function(kvp) kvp.Value = SettingList(8)).Key)
        stmp = stmp & String.Format("{0}ID Bytes order: {1}", vbCrLf, If(SettingList(15) = 0, "LSB first", "MSB first"))
        stmp = stmp & String.Format("{0}Mifare security mode: {1}", vbCrLf, frmX.MifareModes.Find(Function(kvp) kvp.Value = SettingList(21)).Key)
        ' Byte 22 packs two fields: the top two bits give the Tx power and the low five bits give
        ' the residual carrier. For &HC5, &HC5 >> 6 = 3 and &HC5 And &H1F = 5.
        stmp = stmp & String.Format("{0}Mifare Tx power: {1} V", vbCrLf, frmX.TxAmp.Find(Function(kvp) kvp.Value = (SettingList(22) >> 6)).Key)
        stmp = stmp & String.Format("{0}Mifare Residual carrier: {1}", vbCrLf, frmX.TxResidualCarrier.Find(Function(kvp) kvp.Value = (SettingList(22) And &H1F)).Key)
        ' Byte 23 packs bits 0–1 as the gain and bits 2–3 as the cutoff frequency. For &H0E, the
        ' gain is 2 and the cutoff is 3.
        stmp = stmp & String.Format("{0}Mifare Gain: {1}", vbCrLf, frmX.RxGain.Find(Function(kvp) kvp.Value = (SettingList(23) And &H3)).Key)
        stmp = stmp & String.Format("{0}Mifare Rx Cutoff freq: {1}", vbCrLf, frmX.RxCutoffFreq.Find(Function(kvp) kvp.Value = ((SettingList(23) >> 2) And &H3)).Key)
        ' Byte 24 holds two nibbles: the high one is the threshold and the low one is the phase
        ' threshold. For &H7A, they are 7 and 10.
        stmp = stmp & String.Format("{0}Mifare Threshold: {1}", vbCrLf, SettingList(24) >> 4)
        stmp = stmp & String.Format("{0}Mifare Phase Threshold: {1}", vbCrLf, SettingList(24) And &HF)
        stmp = stmp & String.Format("{0}Bluetooth: {1}", vbCrLf, If(SettingList(25) = 0, "OFF", "ON"))

        '*** OSDP
        stmp = stmp & String.Format("{0}{1}*** OSDP ***", vbCrLf, vbCrLf)
        stmp = stmp & String.Format("{0}Baud rate: {1}", vbCrLf, frmX.OSDPSpeeds.Find(Function(kvp) kvp.Value = SettingList(32)).Key)
        stmp = stmp & String.Format("{0}Address: {1}", vbCrLf, frmX.OSDPAddresses.Find(Function(kvp) kvp.Value = SettingList(33)).Key)
        ' The three vendor ID bytes print as two-digit uppercase hex joined by dashes.
        stmp = stmp & String.Format("{0}Vendor ID: {1:X2}-{2:X2}-{3:X2}", vbCrLf, SettingList(34), SettingList(35), SettingList(36))
        ' These bytes are printed as plain decimal values without any lookup.
        stmp = stmp & String.Format("{0}Code format: {1}", vbCrLf, SettingList(37))
        stmp = stmp & String.Format("{0}Card data report: {1}", vbCrLf, SettingList(38))
        stmp = stmp & String.Format("{0}Read direction: {1}", vbCrLf, SettingList(39))
        stmp = stmp & String.Format("{0}Default key (SCBK-D) is always valid: {1}", vbCrLf, If(SettingList(41) = 0, "NO", "YES"))

        '***** Wiegand *****
        stmp = stmp & String.Format("{0}{1}*** Wiegand ***", vbCrLf, vbCrLf)
        stmp = stmp & String.Format("{0}Output: {1}", vbCrLf, frmX.CardWiegandList.Find(Function(kvp) kvp.Value = SettingList(64)).Key)
        stmp = stmp & String.Format("{0}PIN Output: {1}", vbCrLf, SettingList(65))
        ' Enum.GetName returns Nothing for values 3 and above, so they print blank.
        stmp = stmp & String.Format("{0}Wiegand mode: {1}", vbCrLf, [Enum].GetName(GetType(WiegandModes), SettingList(66)))
        stmp = stmp & String.Format("{0}PIN Length (EWS): {1}", vbCrLf, SettingList(67))
        stmp = stmp & String.Format("{0}Buzzer: {1}", vbCrLf, If(SettingList(68) = 0, "OFF", "ON"))
        stmp = stmp & String.Format("{0}Buzzer Active level: {1}", vbCrLf, If(SettingList(69) = 0, "LOW", "HI"))
        stmp = stmp & String.Format("{0}LED Active level: {1}", vbCrLf, If(SettingList(70) = 0, "LOW", "HI"))
        stmp = stmp & String.Format("{0}Mifare 7 to 4 conversion: {1}", vbCrLf, If(SettingList(71) = 0, "OFF", "ON"))

        '***** RS485 *****
        stmp = stmp & String.Format("{0}{1}*** RS485 ***", vbCrLf, vbCrLf)
        stmp = stmp & String.Format("{0}Baud rate: {1}", vbCrLf, frmX.RS485BaudRates.Find(Function(kvp) kvp.Value = SettingList(96)).Key)
        stmp = stmp & String.Format("{0}CARD Header byte: {1}", vbCrLf, SettingList(97))
        stmp = stmp & String.Format("{0}PIN Header byte: {1}", vbCrLf, SettingList(98))
        stmp = stmp & String.Format("{0}Termination byte: {1}", vbCrLf, SettingList(99))

        '***** WS4 *****
        stmp = stmp & String.Format("{0}{1}*** WS4 ***", vbCrLf, vbCrLf)
        ' Decodes 16 bytes starting at offset 128 as ASCII. Bytes above &H7F become '?', and
        ' padding zero bytes stay in the text as NUL characters.
        stmp = stmp & String.Format("{0}Name: {1}", vbCrLf, Encoding.ASCII.GetString(SettingList, 128, 16))

        txtSeting.Text = stmp
    End Sub

    Private Sub btnLoadSettings_Click(sender As Object, e As EventArgs) Handles btnLoadSettings.Click

    End Sub

    ''' <summary>
    ''' The numeric values match the raw byte at index 66.
    ''' </summary>
    Friend Enum WiegandModes
        Standard = 0
        EWS_PIN_Or_Card = 1
        EWS_PIN_And_Card = 2
    End Enum
End Class
