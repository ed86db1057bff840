<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMap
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap))
        Me.pbSlika = New System.Windows.Forms.PictureBox()
        Me.cmsDoor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDoorItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorItemLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorItemUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsOutput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFreeOutputEnable = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFreeOutputDisable = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFreeOutputActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCameraFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.pbSlika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDoor.SuspendLayout()
        Me.cmsOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbSlika
        '
        Me.pbSlika.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSlika.Location = New System.Drawing.Point(0, 0)
        Me.pbSlika.Name = "pbSlika"
        Me.pbSlika.Size = New System.Drawing.Size(597, 462)
        Me.pbSlika.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSlika.TabIndex = 0
        Me.pbSlika.TabStop = False
        Me.pbSlika.Tag = "Slika"
        '
        'cmsDoor
        '
        Me.cmsDoor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDoorItemOpen, Me.tsmiDoorItemLock, Me.tsmiDoorItemUnlock})
        Me.cmsDoor.Name = "cmsDoor"
        Me.cmsDoor.Size = New System.Drawing.Size(185, 70)
        '
        'tsmiDoorItemOpen
        '
        Me.tsmiDoorItemOpen.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemOpen.Name = "tsmiDoorItemOpen"
        Me.tsmiDoorItemOpen.Size = New System.Drawing.Size(184, 22)
        Me.tsmiDoorItemOpen.Text = "tsmiDoorItemOpen"
        '
        'tsmiDoorItemLock
        '
        Me.tsmiDoorItemLock.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemLock.Name = "tsmiDoorItemLock"
        Me.tsmiDoorItemLock.Size = New System.Drawing.Size(184, 22)
        Me.tsmiDoorItemLock.Text = "tsmiDoorItemLock"
        '
        'tsmiDoorItemUnlock
        '
        Me.tsmiDoorItemUnlock.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemUnlock.Name = "tsmiDoorItemUnlock"
        Me.tsmiDoorItemUnlock.Size = New System.Drawing.Size(184, 22)
        Me.tsmiDoorItemUnlock.Text = "tsmiDoorItemUnlock"
        '
        'cmsOutput
        '
        Me.cmsOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFreeOutputEnable, Me.tsmiFreeOutputDisable, Me.tsmiFreeOutputActivate})
        Me.cmsOutput.Name = "cmsOutput"
        Me.cmsOutput.Size = New System.Drawing.Size(201, 70)
        '
        'tsmiFreeOutputEnable
        '
        Me.tsmiFreeOutputEnable.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputEnable.Name = "tsmiFreeOutputEnable"
        Me.tsmiFreeOutputEnable.Size = New System.Drawing.Size(200, 22)
        Me.tsmiFreeOutputEnable.Text = "tsmiFreeOutputEnable"
        '
        'tsmiFreeOutputDisable
        '
        Me.tsmiFreeOutputDisable.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputDisable.Name = "tsmiFreeOutputDisable"
        Me.tsmiFreeOutputDisable.Size = New System.Drawing.Size(200, 22)
        Me.tsmiFreeOutputDisable.Text = "tsmiFreeOutputDisable"
        '
        'tsmiFreeOutputActivate
        '
        Me.tsmiFreeOutputActivate.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputActivate.Name = "tsmiFreeOutputActivate"
        Me.tsmiFreeOutputActivate.Size = New System.Drawing.Size(200, 22)
        Me.tsmiFreeOutputActivate.Text = "tsmiFreeOutputActivate"
        '
        'cmsCameraFromToolstrip
        '
        Me.cmsCameraFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsCameraFromToolstrip.Name = "cmsCameraFromToolstrip"
        Me.cmsCameraFromToolstrip.Size = New System.Drawing.Size(153, 26)
        '
        'frmMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 462)
        Me.Controls.Add(Me.pbSlika)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.pbSlika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDoor.ResumeLayout(False)
        Me.cmsOutput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbSlika As PictureBox
    Friend WithEvents cmsDoor As ContextMenuStrip
    Friend WithEvents tsmiDoorItemOpen As ToolStripMenuItem
    Friend WithEvents tsmiDoorItemLock As ToolStripMenuItem
    Friend WithEvents tsmiDoorItemUnlock As ToolStripMenuItem
    Friend WithEvents cmsOutput As ContextMenuStrip
    Friend WithEvents tsmiFreeOutputEnable As ToolStripMenuItem
    Friend WithEvents tsmiFreeOutputDisable As ToolStripMenuItem
    Friend WithEvents tsmiFreeOutputActivate As ToolStripMenuItem
    Friend WithEvents cmsCameraFromToolstrip As ContextMenuStrip
End Class
