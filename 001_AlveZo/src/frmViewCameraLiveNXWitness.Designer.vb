<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmViewCameraLiveNXWitness
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.vlcPlayer = New Vlc.DotNet.Forms.VlcControl()
        CType(Me.vlcPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vlcPlayer
        '
        Me.vlcPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vlcPlayer.Name = "vlcPlayer"
        Me.vlcPlayer.VlcLibDirectory = New System.IO.DirectoryInfo(If(gdirinfoVLCDirectory = "", My.Application.Info.DirectoryPath, gdirinfoVLCDirectory))
        '
        'frmViewCameraLiveNXWitness
        '
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.Controls.Add(Me.vlcPlayer)
        Me.Name = "frmViewCameraLiveNXWitness"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.vlcPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents vlcPlayer As Vlc.DotNet.Forms.VlcControl
End Class
