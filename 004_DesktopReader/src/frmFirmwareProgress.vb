''' <summary>Shows how much of a firmware image FirmwareUpgrade has sent to the desk reader.</summary>
Public Class frmFirmwareProgress
End Class
