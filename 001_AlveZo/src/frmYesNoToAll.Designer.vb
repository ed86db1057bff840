<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmYesNoToAll
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.btnYesToAll = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnNoToAll = New System.Windows.Forms.Button()
        Me.flpButtons.SuspendLayout()
        Me.SuspendLayout()
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(10)
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.flpButtons.AutoSize = True
        Me.flpButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpButtons.Name = "flpButtons"
        Me.flpButtons.Controls.Add(Me.btnNoToAll)
        Me.flpButtons.Controls.Add(Me.btnNo)
        Me.flpButtons.Controls.Add(Me.btnYesToAll)
        Me.flpButtons.Controls.Add(Me.btnYes)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(90, 26)
        Me.btnYes.Text = "Yes"
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYesToAll.Name = "btnYesToAll"
        Me.btnYesToAll.Size = New System.Drawing.Size(90, 26)
        Me.btnYesToAll.Text = "Yes to all"
        Me.btnYesToAll.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(90, 26)
        Me.btnNo.Text = "No"
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNoToAll.Name = "btnNoToAll"
        Me.btnNoToAll.Size = New System.Drawing.Size(90, 26)
        Me.btnNoToAll.Text = "No to all"
        Me.btnNoToAll.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.AcceptButton = Me.btnYes
        Me.CancelButton = Me.btnNo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 140)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.flpButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmYesNoToAll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Question"
        Me.flpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnYesToAll As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnNoToAll As System.Windows.Forms.Button
End Class
