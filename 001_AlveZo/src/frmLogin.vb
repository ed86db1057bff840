' Collects an operator name and password, stores them in the global login variables and closes
' with OK once both fields are filled; if a field is empty it just gets focus. Enter in the name
' box moves to the password box, and Enter in the password box runs the same OK logic, so
' keyboard-only login goes through the same checks. Cancel sets the Cancel result, and Help opens
' a topic from the global help file, logging any failure to the event table.
Partial Public Class frmLogin

#Region "Form code"

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' With On Error Resume Next, a failing step is skipped and the steps after it still run.
        On Error Resume Next

        'PRoverka
        If txtOperator.Text = "" Then
            Me.ActiveControl = txtOperator
        ElseIf txtPassword.Text = "" Then
            Me.ActiveControl = txtPassword
        Else
            ' The globals are written only when both fields are non-empty, so a caller that sees
            ' DialogResult.OK can read both values.
            gstrLoginName = txtOperator.Text
            gstrLoginPassword = txtPassword.Text

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        txtPassword.Text = ""
        txtOperator.Text = ""
        Me.ActiveControl = txtOperator
    End Sub

    Private Sub txtOperator_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOperator.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = txtPassword
        End If
    End Sub

    Private Sub txtPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Passing Nothing for sender and e works because OK_Click uses neither argument.
            OK_Click(Nothing, Nothing)
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        Call InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call subResourcesInitialization(Me, 0, Me.Name)
        ' The same routine is called a second time for the components container, with 7 instead of
        ' 0 as its second argument.
        Call subResourcesInitialization(CObj(components), 7, Me.Name)
    End Sub

    Private Sub txtOperator_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOperator.KeyPress
        ' The key is swallowed whenever fnCheckNameBoxKeypress returns True, so that character
        ' never reaches the name box.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a modal form closes it, so no Close call is needed here.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Windows.Forms.Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "starting.html")
        Catch ex As Exception
            Call subAddEventToTable(Now(), Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#End Region

End Class
