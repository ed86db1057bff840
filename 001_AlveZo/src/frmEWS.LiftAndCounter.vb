' Event handlers for the form's help button, lift option and counter options. When the lift is
' checked, both anti-passback group boxes are locked and the shared info label shows the lift
' message. On uncheck, that label's text decides whether the lift's lock is undone. The counter
' handlers enable dependent controls, keep the two threshold relays mutually exclusive and limit
' three text boxes to digits.
Imports System.Reflection

Partial Public Class frmEWS
    Inherits System.Windows.Forms.Form

#Region "Dodatni tasteri"

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "editacontroller.html")
        Catch ex As Exception
            ' If showing help fails, the exception message, the method name taken by reflection,
            ' the form name and the "Exception" icon as PNG bytes are written to the event table
            ' instead.
            Call subAddEventToTable(Now(), MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#End Region

    Private Sub chkLift_CheckedChanged(sender As Object, e As EventArgs) Handles chkLift.CheckedChanged
        If chkLift.Checked Then
            gbAPB1.Enabled = False
            gbAPB2.Enabled = False
            lblGAPBInfo.Text = My.Resources.APBDisabledByLift
            lblGAPBInfo.Visible = True
        Else
            ' Only what the lift locked is unlocked; a global APB group keeps both groups locked.
            If lblGAPBInfo.Text = My.Resources.APBDisabledByLift Then
                gbAPB1.Enabled = True
                gbAPB2.Enabled = True
                lblGAPBInfo.Visible = False
            End If
        End If
    End Sub

    Private Sub checkCounterResetByInput_CheckedChanged(sender As Object, e As EventArgs) Handles checkCounterResetByInput.CheckedChanged
        flpCounterResetByInput.Enabled = checkCounterResetByInput.Checked
    End Sub

    Private Sub checkCounterTresholdRelay1_CheckedChanged(sender As Object, e As EventArgs) Handles checkCounterTresholdRelay1.CheckedChanged
        ' Unchecking the other relay fires its own handler, but that handler acts only when
        ' checked, so the two handlers cannot loop.
        If checkCounterTresholdRelay1.Checked Then checkCounterTresholdRelay2.Checked = False
    End Sub

    Private Sub checkCounterTresholdRelay2_CheckedChanged(sender As Object, e As EventArgs) Handles checkCounterTresholdRelay2.CheckedChanged
        If checkCounterTresholdRelay2.Checked Then checkCounterTresholdRelay1.Checked = False
    End Sub

    Private Sub checkCounterDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles checkCounterDisplay.CheckedChanged
        comboCounterDisplay.Enabled = checkCounterDisplay.Checked
    End Sub

    Private Sub txtCounterPowerONValue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTimeout2.KeyPress, txtTimeout1.KeyPress, txtCounterTreshold.KeyPress
        X = AscW(e.KeyChar)
        ' Only digits 0–9 (codes 48–57) and Backspace (code 8) get through. For example, '5' is 53
        ' and is kept, while '-' is 45 and is discarded.
        e.Handled = Not ((X > 47 And X < 58) Or (X = 8))
    End Sub


End Class
