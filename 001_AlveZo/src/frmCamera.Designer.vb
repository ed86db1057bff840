<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCamera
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
        Me.cameraControl = New Camera_NET.CameraControl()
        Me.lblCamera = New System.Windows.Forms.Label()
        Me.btnTake = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.cameraControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cameraControl.Name = "cameraControl"
        Me.lblCamera.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Height = 24
        Me.lblCamera.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTake.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnTake.Name = "btnTake"
        Me.btnTake.Height = 32
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 420)
        Me.Controls.Add(Me.cameraControl)
        Me.Controls.Add(Me.lblCamera)
        Me.Controls.Add(Me.btnTake)
        Me.Name = "frmCamera"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents cameraControl As Camera_NET.CameraControl
    Friend WithEvents lblCamera As System.Windows.Forms.Label
    Friend WithEvents btnTake As System.Windows.Forms.Button
End Class
