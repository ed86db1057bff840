' Watches Windows device-change messages to refresh the serial-port list and to drop a connection
' whose port has closed. It also keeps a serial number string and its packed byte form in step:
' setting either property recomputes the other, and each setter acts only when its value differs
' from the stored one.
Partial Public Class frmGen2_Setup
    Inherits System.Windows.Forms.Form

    Private Const WM_DEVICECHANGE As Integer = 537

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If Not disableUsbNotification Then
            If m.Msg = WM_DEVICECHANGE Then
                If m.WParam.ToInt32() = DBT_DEVICEARRIVAL Then
                    comboPorts_DropDown(Nothing, Nothing)
                ElseIf m.WParam.ToInt32() = DBT_DEVICEREMOVE Then
                    ' The button caption is the connection-state test; on removal while connected
                    ' or connecting with the port already closed, the click handler disconnects.
                    If Me.btnConnectToDevice.Text = "Disconnect device" OrElse Me.btnConnectToDevice.Text = "Cancel" Then
                        If comPort.IsOpen = False Then
                            btnConnectToDevice_Click(m, New EventArgs)
                            DisplayConnectionState(False)
                        End If
                    End If
                    comboPorts_DropDown(Nothing, Nothing)
                End If
                ' Runs for every device-change message, whatever its wParam.
                comboPorts_DropDown(Nothing, Nothing) 'reset the combobox list
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    Private Property SerialNumber As String
        Get
            Return _serialNumber
        End Get
        Set(value As String)
            If value <> _serialNumber Then
                _serialNumber = value
                Me.SerialNumberBytes = ConvertStringToSerialNumberBytes(value)
            End If
        End Set
    End Property

    Private Property SerialNumberBytes As Byte()
        Get
            Return _serialNumberBytes
        End Get
        Set(value As Byte())
            If Not value.Equals(_serialNumberBytes) Then
                ' Bytes {1,2,5,35} give 17, 8 (bit 0 of byte 3 then top three bits of byte 2), 5
                ' (low five bits) and 258 (big-endian bytes 0–1), so "17-08-05-00258".
                Dim part1 = CByte(value(3) >> 1)
                Dim part2 = CByte((value(3) << 7 >> 4 Or value(2) >> 5))
                Dim part3 = CByte(((value(2) << 3) >> 3))
                Dim part4 As Integer = (CInt(value(0)) << 8 Or value(1))

                SerialNumber = $"{part1.ToString("00")}-{part2.ToString("00")}-{part3.ToString("00")}-{part4.ToString("00000")}"
            End If
        End Set
    End Property

End Class
