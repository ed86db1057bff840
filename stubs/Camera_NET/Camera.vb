' Stands in for the Camera_NET webcam library (Camera_NET.CameraChoice, Camera_NET.CameraControl).
' A device: this machine has no camera, so the device list is empty, no camera is ever created and
' the camera control shows "No camera found".
Imports System.Drawing
Imports System.Windows.Forms

Namespace Camera_NET

    ' The video input devices of the machine, by name.
    Public Class CameraChoice
        Public ReadOnly Property Devices As New List(Of String)

        Public Sub UpdateDeviceList()
            Devices.Clear()
        End Sub
    End Class

    Public Class CameraControl
        Inherits UserControl

        Public ReadOnly Property CameraCreated As Boolean = False

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, "No camera found", Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

End Namespace
