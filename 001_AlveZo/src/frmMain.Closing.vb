Imports MaterialSkin

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are skipped so a failed map save or send never stops the settings save or the
        ' close.
        On Error Resume Next

        gblnDisconnect = True
        subZapisiMapi()

        ' An enabled Disconnect item means a connection is open.
        If tsmiDisconnect.Enabled Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(0)
            glistMessageForServer.Add(56)
            frmKomunikacija.fnSendCommandToServer()
        End If
        My.Settings.Save()
        gblnKRAJ = True
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The program ends with its main form. Under Mono the message loop's quit is posted to the
        ' main window as it is destroyed and is lost, so the process would stay: End stops it.
        End
    End Sub
End Class
