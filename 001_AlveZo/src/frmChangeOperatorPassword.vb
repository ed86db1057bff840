''' <summary>
''' Lets the logged-in operator replace their password and send the changed operator row to the
''' server. Load finds the operator's row by gintLogin and disables the main form's user tree. The
''' change button checks the current password, the confirmation and the new password's rules, then
''' builds a copy of the row holding the new value. The closing handlers keep the form open while
''' gstrLoginPassword fails those same rules, and re-enable the tree. On success the new password is
''' stored in gstrLoginPassword and the session is marked for disconnection.
''' </summary>
Public Class frmChangeOperatorPassword

    Private rowOperator As DataRow

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Resources.frmChangeOperatorPassword_this_Text
        lblPasswordManual.Text = My.Resources.PasswordRequirements
        lblCurrentPassword.Text = My.Resources.frmChangeOperatorPassword_Label1_Text
        lblNewPassword.Text = My.Resources.frmChangeOperatorPassword_Label2_Text
        lblConfirmPassword.Text = My.Resources.frmChangeOperatorPassword_Label3_Text
        lblChangeAutoLogin.Text = My.Resources.ChangeAutoLogin
        btnChange.Text = My.Resources.frmChangeOperatorPassword_btnChange_Text
    End Sub

    Private Sub frmChangeOperatorPassword_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' The form cannot close while the stored login password fails ValidatePassword with the
        ' same limits the change button uses, so an operator whose password breaks the rules must
        ' change it first; the name argument here is empty.
        e.Cancel = Not ValidatePassword(gstrLoginPassword, "", 8, 1, 1, 1, 1)

    End Sub

    Private Sub btnChange_Click(sender As System.Object, e As System.EventArgs) Handles btnChange.Click
        Dim nRowNV As DataRow
        On Error Resume Next

        ' Each failed check shows the same error notice and clears only the fields involved, with
        ' focus returned to the first field to retype.
        If txtCurrentPassword.Text <> gstrLoginPassword Then
            Dim frm = New frmNotification(NotificationType.error, My.Resources.poraka107, NotificationDialogType.OK, False, Nothing)
            frm.Show()
            txtCurrentPassword.Clear()
            Me.ActiveControl = txtCurrentPassword
        ElseIf txtNewPassword.Text <> txtPasswordConfirm.Text Then
            Dim frm = New frmNotification(NotificationType.error, My.Resources.poraka107, NotificationDialogType.OK, False, Nothing)
            frm.Show()
            txtPasswordConfirm.Clear()
            txtNewPassword.Clear()
            Me.ActiveControl = txtNewPassword
        ElseIf Not ValidatePassword(txtNewPassword.Text, rowOperator("Name").ToString, 8, 1, 1, 1, 1) Then
            Dim frm = New frmNotification(NotificationType.error, My.Resources.poraka107, NotificationDialogType.OK, False, Nothing)
            frm.Show()
            txtPasswordConfirm.Clear()
            txtNewPassword.Clear()
            Me.ActiveControl = txtNewPassword
        Else
            nRowNV = gdtOperators.NewRow
            ' Copying the whole ItemArray makes the new row match the operator's row in every
            ' column except Lozinka.
            nRowNV.ItemArray = rowOperator.ItemArray
            nRowNV("Lozinka") = txtNewPassword.Text
            If fnHasChangesInDATAROW_PutNULLs(rowOperator, nRowNV) Then

                glistMessageForServer.Clear()
                ' The message starts with the bytes 130 and 2, then the payload length in two
                ' bytes, low byte first, then the serialized row; for a 300-byte payload these are
                ' 300 And 255 = 44 and 300 >> 8 = 1.
                glistMessageForServer.Add(130)
                glistMessageForServer.Add(2)

                Dim byData() As Byte = fnSerializeAndCompressDATAROW(nRowNV)
                If Not IsNothing(byData) Then
                    glistMessageForServer.Add((byData.Count And 255))
                    glistMessageForServer.Add((byData.Count >> 8) And 255)
                    glistMessageForServer.AddRange(byData)
                    ' On a failed send the handler exits before gstrLoginPassword is updated, so
                    ' the form stays open and the old password stays in force.
                    If frmKomunikacija.fnSendCommandToServer() = False Then
                        Dim frmMsg As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmMsg.Show()
                        Exit Sub
                    End If
                End If

            Else
                ' When the change test reports no difference, only an information notice is shown,
                ' and the steps below still run.
                Dim frmMsg As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                frmMsg.Show(Me)
            End If

            My.Computer.Audio.Stop()

            gblnDisconnect = True

            frmMain.tsmiConnectToServer.Enabled = True
            frmMain.tsmiDisconnect.Enabled = False

            ' The new password is the one in force now, so the closing check lets the form go.
            gstrLoginPassword = txtNewPassword.Text
            Me.Close()
        End If
    End Sub

    Private Sub frmChangeOperatorPasswordClient_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Re-enables the user tree that Load disabled.
        frmMain.tvUsers.Enabled = True


    End Sub

    Private Sub frmChangeOperatorPassword_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        frmMain.tvUsers.Enabled = False

        ' Rows.Find looks up gintLogin as the primary key of gdtOperators; when no row matches,
        ' Close is requested, yet the fields below are still cleared.
        rowOperator = gdtOperators.Rows.Find(gintLogin)
        If IsNothing(rowOperator) Then
            Me.Close()
        End If
        txtPasswordConfirm.Clear()
        txtNewPassword.Clear()
        txtCurrentPassword.Clear()
        Me.ActiveControl = txtCurrentPassword
    End Sub

    Private Sub btnHide_Click(sender As System.Object, e As System.EventArgs) Handles btnHide.Click
        ' Tag works as a 0/1 toggle; a PasswordChar of Chr(0) shows the text unmasked, and "*"
        ' masks it again.
        If CInt(btnHide.Tag) = 0 Then
            btnHide.Tag = 1
            txtCurrentPassword.PasswordChar = Chr(0)
            txtNewPassword.PasswordChar = Chr(0)
            txtPasswordConfirm.PasswordChar = Chr(0)
        Else
            btnHide.Tag = 0
            txtCurrentPassword.PasswordChar = "*"
            txtNewPassword.PasswordChar = "*"
            txtPasswordConfirm.PasswordChar = "*"
        End If
    End Sub
End Class
