' Handles the Gen2 reader button by saving pending changes first, then taking PCode from the
' gdtRType row whose RedBr equals the selected type and opening frmGen2_Setup modally with the
' type, entry mode and Wiegand selections; when no row matches, nothing opens.
Partial Public Class frmReader
    Inherits System.Windows.Forms.Form

    'Callback
    Private Delegate Sub ChangeTextDelegete()

    Private Sub btnConfigGen2Reader_Click(sender As Object, e As EventArgs) Handles btnConfigGen2Reader.Click
        SaveChanges()

        'EntryMode
        Dim drReader As DataRow = gdtRType.Select(String.Format("RedBr = {0}", cbType.SelectedValue)).FirstOrDefault
        If drReader IsNot Nothing Then
            Dim intPcode As Integer = CInt(drReader.Item("PCode"))

            Using frm As New frmGen2_Setup(cbType.Text, CInt(cbType.SelectedValue), CInt(cboxEntryModeBasic.SelectedValue), CInt(cbWiegand.SelectedValue), intPcode)
                frm.ShowDialog(Me)
            End Using
        End If

    End Sub
End Class
