<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupDatabase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackupDatabase))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.CheckEvents = New System.Windows.Forms.CheckBox()
        Me.lblSaveFolder = New System.Windows.Forms.Label()
        Me.btnSaveLocation = New System.Windows.Forms.Button()
        Me.CheckMainDatabase = New System.Windows.Forms.CheckBox()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBackup, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckEvents, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSaveFolder, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveLocation, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckMainDatabase, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFolder, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(484, 191)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 156)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnBackup
        '
        Me.btnBackup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBackup.AutoSize = True
        Me.btnBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBackup.BackColor = System.Drawing.SystemColors.Control
        Me.btnBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBackup.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBackup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnBackup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackup.Location = New System.Drawing.Point(396, 161)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(85, 27)
        Me.btnBackup.TabIndex = 9
        Me.btnBackup.TabStop = False
        Me.btnBackup.Text = "btnBackup"
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'CheckEvents
        '
        Me.CheckEvents.AutoSize = True
        Me.CheckEvents.Checked = True
        Me.CheckEvents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.CheckEvents, 2)
        Me.CheckEvents.Location = New System.Drawing.Point(3, 107)
        Me.CheckEvents.Name = "CheckEvents"
        Me.CheckEvents.Size = New System.Drawing.Size(109, 21)
        Me.CheckEvents.TabIndex = 4
        Me.CheckEvents.Text = "CheckEvents"
        Me.CheckEvents.UseVisualStyleBackColor = True
        '
        'lblSaveFolder
        '
        Me.lblSaveFolder.AutoSize = True
        Me.lblSaveFolder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSaveFolder.Location = New System.Drawing.Point(4, 14)
        Me.lblSaveFolder.Margin = New System.Windows.Forms.Padding(4, 12, 4, 0)
        Me.lblSaveFolder.Name = "lblSaveFolder"
        Me.lblSaveFolder.Size = New System.Drawing.Size(385, 17)
        Me.lblSaveFolder.TabIndex = 0
        Me.lblSaveFolder.Text = "lblSaveFolder"
        '
        'btnSaveLocation
        '
        Me.btnSaveLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLocation.AutoSize = True
        Me.btnSaveLocation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSaveLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveLocation.Location = New System.Drawing.Point(447, 4)
        Me.btnSaveLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.btnSaveLocation.Name = "btnSaveLocation"
        Me.btnSaveLocation.Size = New System.Drawing.Size(33, 27)
        Me.btnSaveLocation.TabIndex = 2
        Me.btnSaveLocation.Text = "..."
        Me.btnSaveLocation.UseVisualStyleBackColor = True
        '
        'CheckMainDatabase
        '
        Me.CheckMainDatabase.AutoSize = True
        Me.CheckMainDatabase.Checked = True
        Me.CheckMainDatabase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.CheckMainDatabase, 2)
        Me.CheckMainDatabase.Location = New System.Drawing.Point(3, 80)
        Me.CheckMainDatabase.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.CheckMainDatabase.Name = "CheckMainDatabase"
        Me.CheckMainDatabase.Size = New System.Drawing.Size(157, 21)
        Me.CheckMainDatabase.TabIndex = 3
        Me.CheckMainDatabase.Text = "CheckMainDatabase"
        Me.CheckMainDatabase.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtFolder, 2)
        Me.txtFolder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtFolder.Location = New System.Drawing.Point(3, 34)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(478, 23)
        Me.txtFolder.TabIndex = 10
        '
        'frmBackupDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 191)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmBackupDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBackupDatabase"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblSaveFolder As Label
    Friend WithEvents btnSaveLocation As Button
    Friend WithEvents CheckEvents As CheckBox
    Friend WithEvents CheckMainDatabase As CheckBox
    Friend WithEvents btnBackup As Button
    Friend WithEvents txtFolder As TextBox
    Friend WithEvents btnHelp As Button
End Class
