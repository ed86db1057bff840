''' <summary>
''' Question with four answers for a run over many rows (the import's "modify this user?"): the text
''' comes from gstrYesNoToAllInfo. Yes gives DialogResult.Yes, No gives No, Yes to all gives OK and
''' No to all gives Abort, as frmImport reads them.
''' </summary>
Public Class frmYesNoToAll

    Private Sub frmYesNoToAll_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblInfo.Text = gstrYesNoToAllInfo
        btnYes.Text = My.Resources.frmYesNoToAll_btnYes_Text
        btnNo.Text = My.Resources.frmYesNoToAll_btnNo_Text
        btnYesToAll.Text = My.Resources.frmYesNoToAll_btnYesToAll_Text
        btnNoToAll.Text = My.Resources.frmYesNoToAll_btnNoToAll_Text
    End Sub

End Class
