''' <summary>
''' Waits while a reader restarts: shows the text and counts the seconds down. It closes with OK
''' when the time is up, with Cancel when the operator cancels.
''' </summary>
Public Class DialogCounter
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblText As Label
    Friend WithEvents lblCounter As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents tmrCounter As Timer
    ''' <summary>
    ''' Seconds left; it starts at intSeconds and drops by one each tick.
    ''' </summary>
    Private intPreostanato As Integer

    Public Sub New(ByVal strTitle As String, ByVal strText As String, ByVal intSeconds As Integer)
        lblText = New Label With {.AutoSize = False, .Location = New Point(12, 12), .Size = New Size(300, 48), .Text = strText}
        lblCounter = New Label With {.AutoSize = False, .Location = New Point(12, 64), .Size = New Size(300, 24), .TextAlign = ContentAlignment.MiddleCenter}
        btnCancel = New Button With {.Location = New Point(237, 96), .Size = New Size(75, 25), .Text = My.Resources.frmLogin_btnCancel_Text, .DialogResult = DialogResult.Cancel}
        tmrCounter = New Timer With {.Interval = 1000}
        Controls.AddRange(New Control() {lblText, lblCounter, btnCancel})
        ' Esc clicks btnCancel, and its DialogResult Cancel closes the dialog.
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(324, 132)
        Text = strTitle
        intPreostanato = intSeconds
        lblCounter.Text = intPreostanato.ToString
    End Sub

    Private Sub DialogCounter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Counting starts only once the form is visible, not at construction.
        tmrCounter.Start()
    End Sub

    Private Sub tmrCounter_Tick(sender As Object, e As EventArgs) Handles tmrCounter.Tick
        intPreostanato -= 1
        lblCounter.Text = intPreostanato.ToString
        ' With intSeconds 3, the ticks show 2, 1 and 0, and the dialog closes on the third tick; a
        ' count of 0 or below closes it on the first tick.
        If intPreostanato <= 0 Then
            tmrCounter.Stop()
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub DialogCounter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is also stopped here because on Cancel it is still running.
        tmrCounter.Stop()
        tmrCounter.Dispose()
    End Sub

End Class
