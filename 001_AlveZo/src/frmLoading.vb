''' <summary>
''' Splash form that fades itself out on a timer, and whose Cancel button stops audio and flags a
''' disconnect on frmMain's menu.
''' </summary>
Public Class frmLoading
    Private Sub tmrCloseForm_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCloseForm.Tick

        ' Tag holds the opacity percentage; each tick lowers it by 5 until it reaches 0, and the
        ' timer restarts only while the fade continues.
        tmrCloseForm.Enabled = False

        If CInt(tmrCloseForm.Tag) = 0 Then
            Me.Close()
        Else
            tmrCloseForm.Tag = CInt(tmrCloseForm.Tag) - 5
            Me.Opacity = CDbl(tmrCloseForm.Tag) / 100
            Me.Refresh()
            tmrCloseForm.Enabled = True
        End If

    End Sub
    Public Sub New()
        InitializeComponent()
        lblLoading.Text = My.Resources.frmLoading_lblLoading_Text
        btnCancel.Text = My.Resources.frmLeaves_btnCancel_Text
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        My.Computer.Audio.Stop()
        gblnDisconnect = True
        frmMain.tsmiConnectToServer.Enabled = True
        frmMain.tsmiDisconnect.Enabled = False
    End Sub

End Class
