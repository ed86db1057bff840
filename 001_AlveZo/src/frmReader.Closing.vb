' Whenever this reader form begins closing, for any reason, it re-enables frmMain's tvSystem
' control.
Partial Public Class frmReader
    Inherits System.Windows.Forms.Form

    Private Sub FrmReader_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmMain.tvSystem.Enabled = True
    End Sub

End Class
