''' <summary>
''' Collects a six-character current password and, optionally, a new password with a confirmation,
''' and closes the form with an OK result only when these pass validation. As text is typed, the
''' text-change handlers track each box's length, and the change-password option enables the two
''' new-password boxes. The Continue click repeats the length checks itself, and warns about the
''' first rule that fails.
''' </summary>
Public Class ChangePasswordGen2Card
    ''' <summary>
    ''' Checks the checkbox next to the password textbox when it is filled with 6 digits
    ''' </summary>
    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        C1.Checked = txtPassword.TextLength = 6
    End Sub
    ''' <summary>
    ''' Enables or disable the new password textboxes.
    ''' </summary>
    Private Sub chkChangePassword_CheckedChanged(sender As Object, e As EventArgs) Handles chkChangePassword.CheckedChanged
        ' Disabling the boxes leaves any typed text in place.
        txtNewPassword.Enabled = chkChangePassword.Checked
        txtConfirmPassword.Enabled = chkChangePassword.Checked
    End Sub

    Private Sub txtNewPassword_TextChanged(sender As Object, e As EventArgs) Handles txtNewPassword.TextChanged
        ' True only at exactly six characters, so typing a seventh clears it again.
        C2.Checked = txtNewPassword.TextLength = 6
    End Sub

    Private Sub txtConfirmPassword_TextChanged(sender As Object, e As EventArgs) Handles txtConfirmPassword.TextChanged
        C3.Checked = txtConfirmPassword.TextLength = 6
    End Sub
    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        If txtPassword.TextLength = 6 Then
            If chkChangePassword.Checked Then
                If txtNewPassword.TextLength = 6 Then
                    ' Reached only after the length check, so a matching pair of five characters
                    ' fails at the length step instead.
                    If txtConfirmPassword.Text = txtNewPassword.Text Then
                        DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        MessageBox.Show("Confirm password does not match!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    MessageBox.Show("New password must be 6 characters!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                ' Without the change option, a six-character current password is enough and the
                ' new-password boxes are ignored.
                DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else
            MessageBox.Show("Password must be 6 characters!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub
End Class
