Imports System.Management

Partial Class frmUsers
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCounterValue As TextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents flpDesktopReader As FlowLayoutPanel
    Friend WithEvents lblDesktopReader As Label
    Friend WithEvents lblDesktopCardType As Label
    Friend WithEvents FlowLayoutPanel5 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel6 As FlowLayoutPanel
    Friend WithEvents lblTime As Label
    Friend WithEvents tlpDetails As TableLayoutPanel
    Friend WithEvents tlpDetails2 As TableLayoutPanel
    Friend WithEvents txtKeycode As TextBox
    Friend WithEvents lblKeycode As Label
    Friend WithEvents FlowLayoutPanel7 As FlowLayoutPanel
    Friend WithEvents btnSetFoto As Button
    Friend WithEvents btnWebcam As Button
    Friend WithEvents btnUnsetFoto As Button
    Friend WithEvents tlpID As TableLayoutPanel
    Friend WithEvents lblIDHeader As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblIDHeader3 As Label
    Friend WithEvents lblIDHeader2 As Label
    Friend WithEvents lblIDHeader1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblType As Label
    Friend WithEvents ComboCardType As ComboBox
    Friend WithEvents tlpFingerprint As TableLayoutPanel
    Friend WithEvents gbTabBiometry As GroupBox
    Friend WithEvents lblF5 As Label
    Friend WithEvents lblF7 As Label
    Friend WithEvents lblF8 As Label
    Friend WithEvents lblF9 As Label
    Friend WithEvents lblF6 As Label
    Friend WithEvents lblF0 As Label
    Friend WithEvents lblF4 As Label
    Friend WithEvents lblF1 As Label
    Friend WithEvents lblF3 As Label
    Friend WithEvents lblF2 As Label
    Friend WithEvents Ime As DataGridViewTextBoxColumn
    Friend WithEvents btnFirmwareUpdate As Button
    Friend WithEvents QRMail As Button
    Friend WithEvents QRMail1 As Button
    Friend WithEvents QRMail2 As Button
    Friend WithEvents QRMail3 As Button
    Friend WithEvents btnEncode As Button
    Friend WithEvents btnEncode3 As Button
    Friend WithEvents btnEncode2 As Button
    Friend WithEvents btnEncode1 As Button
    Friend WithEvents btnConfigXSReader As Button
    Private WithEvents ArrivalWatcher As ManagementEventWatcher
    Private WithEvents RemovalWatcher As ManagementEventWatcher
End Class
