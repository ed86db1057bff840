''' <summary>
''' Kind of notice shown by frmNotification (its icon): 0 error, 1 question, 2 information, 3 success.
''' </summary>
Friend Enum NotificationType As Integer
    [error] = 0
    question = 1
    information = 2
    success = 3
End Enum

''' <summary>
''' Buttons of frmNotification: 0 none, 1 Yes/No, 2 Yes/No/Cancel, 3 OK.
''' </summary>
Friend Enum NotificationDialogType As Integer
    None = 0
    Yes_No = 1
    Yes_No_Cancel = 2
    OK = 3
End Enum

''' <summary>
''' Notice or question to the operator: (type, text, [buttons], [autoClose], [owner/image]).
''' Without buttons a question offers Yes and No, any other notice OK.
''' ShowDialog returns Yes/No/Cancel/OK after the button pressed; autoClose closes it after 3 seconds.
''' </summary>
Public Class frmNotification

    Private ReadOnly intButtons As Integer

    Public Sub New(ByVal intType As Integer, ByVal strText As String, Optional ByVal intButtons As Integer? = Nothing, Optional ByVal blnAutoClose As Boolean = False, Optional ByVal objOwner As Object = Nothing)
        InitializeComponent()
        Me.intButtons = If(intButtons, If(intType = NotificationType.question, NotificationDialogType.Yes_No, NotificationDialogType.OK))
        lblText.Text = strText
        Text = gstrSoftwareTitle

        Select Case intType
            Case NotificationType.error
                picIcon.Image = SystemIcons.Error.ToBitmap
            Case NotificationType.question
                picIcon.Image = SystemIcons.Question.ToBitmap
            Case NotificationType.success
                picIcon.Image = SystemIcons.Shield.ToBitmap
            Case Else
                picIcon.Image = SystemIcons.Information.ToBitmap
        End Select
        If TypeOf objOwner Is Image Then
            picIcon.Image = CType(objOwner, Image)
        ElseIf TypeOf objOwner Is Form Then
            Owner = CType(objOwner, Form)
        End If

        btnYes.Text = My.Resources.strYes
        btnNo.Text = My.Resources.strNo
        btnCancel.Text = My.Resources.frmLeaves_btnCancel_Text
        ' Visible reads False until the form shows, so No and the default button follow intButtons.
        Dim blnYesNo As Boolean = (Me.intButtons = NotificationDialogType.Yes_No OrElse Me.intButtons = NotificationDialogType.Yes_No_Cancel)
        btnYes.Visible = blnYesNo
        btnNo.Visible = blnYesNo
        btnCancel.Visible = (Me.intButtons = NotificationDialogType.Yes_No_Cancel)
        btnOK.Visible = (Me.intButtons = NotificationDialogType.OK)
        If Me.intButtons = NotificationDialogType.OK Then
            AcceptButton = btnOK
        ElseIf blnYesNo Then
            AcceptButton = btnYes
        End If

        tmrClose.Enabled = blnAutoClose
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        subZatvori(DialogResult.Yes)
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        subZatvori(DialogResult.No)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        subZatvori(DialogResult.Cancel)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        subZatvori(DialogResult.OK)
    End Sub

    Private Sub tmrClose_Tick(sender As Object, e As EventArgs) Handles tmrClose.Tick
        tmrClose.Enabled = False
        subZatvori(If(intButtons = NotificationDialogType.Yes_No OrElse intButtons = NotificationDialogType.Yes_No_Cancel, DialogResult.No, DialogResult.OK))
    End Sub

    ''' <summary>
    ''' A modal dialog ends through DialogResult; a notice opened with Show is closed.
    ''' </summary>
    Private Sub subZatvori(ByVal result As DialogResult)
        DialogResult = result
        If Not Modal Then Close()
    End Sub

End Class
