<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirmwareProgress
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pbFirmwareProgress = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'pbFirmwareProgress
        '
        Me.pbFirmwareProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbFirmwareProgress.Location = New System.Drawing.Point(10, 10)
        Me.pbFirmwareProgress.Name = "pbFirmwareProgress"
        Me.pbFirmwareProgress.Size = New System.Drawing.Size(364, 23)
        Me.pbFirmwareProgress.TabIndex = 0
        '
        'frmFirmwareProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 43)
        Me.Controls.Add(Me.pbFirmwareProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFirmwareProgress"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firmware update"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbFirmwareProgress As System.Windows.Forms.ProgressBar
End Class
