<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEncryption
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
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAppKeyHelp = New System.Windows.Forms.Label()
        Me.lblHelpAppID = New System.Windows.Forms.Label()
        Me.txtApplicationID = New AlveZo.TextBoxHex()
        Me.lblHelpCustomMasterKey = New System.Windows.Forms.Label()
        Me.lblHelpDesfireMasterKey = New System.Windows.Forms.Label()
        Me.lblCustomMasterKey = New System.Windows.Forms.Label()
        Me.lblDesfireMasterKey = New System.Windows.Forms.Label()
        Me.lblFileID = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbDefaultMasterKey = New System.Windows.Forms.RadioButton()
        Me.rbCustomMasterKey = New System.Windows.Forms.RadioButton()
        Me.txtCustomMasterKey = New AlveZo.TextBoxHex()
        Me.btnRandomAID = New System.Windows.Forms.Button()
        Me.comboFileID = New System.Windows.Forms.ComboBox()
        Me.lblHelpFileID = New System.Windows.Forms.Label()
        Me.lblEncryptionParametersTitle = New System.Windows.Forms.Label()
        Me.lblApplicationID = New System.Windows.Forms.Label()
        Me.lblApplicationKey = New System.Windows.Forms.Label()
        Me.txtApplicationKey = New AlveZo.TextBoxHex()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRandomAppKey = New System.Windows.Forms.Button()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 4
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.lblAppKeyHelp, 3, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.lblHelpAppID, 3, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.txtApplicationID, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.lblHelpCustomMasterKey, 3, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.lblHelpDesfireMasterKey, 3, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.lblCustomMasterKey, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.lblDesfireMasterKey, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.lblFileID, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.FlowLayoutPanel4, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.txtCustomMasterKey, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.btnRandomAID, 2, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.comboFileID, 1, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.lblHelpFileID, 3, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.lblEncryptionParametersTitle, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.lblApplicationID, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.lblApplicationKey, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.txtApplicationKey, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.btnSave, 2, 7)
        Me.TableLayoutPanel10.Controls.Add(Me.btnCancel, 3, 7)
        Me.TableLayoutPanel10.Controls.Add(Me.btnRandomAppKey, 2, 4)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 8
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(726, 254)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'lblAppKeyHelp
        '
        Me.lblAppKeyHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAppKeyHelp.AutoSize = True
        Me.lblAppKeyHelp.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblAppKeyHelp.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblAppKeyHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppKeyHelp.ForeColor = System.Drawing.Color.White
        Me.lblAppKeyHelp.Location = New System.Drawing.Point(644, 132)
        Me.lblAppKeyHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAppKeyHelp.Name = "lblAppKeyHelp"
        Me.lblAppKeyHelp.Size = New System.Drawing.Size(18, 20)
        Me.lblAppKeyHelp.TabIndex = 27
        Me.lblAppKeyHelp.Text = "?"
        '
        'lblHelpAppID
        '
        Me.lblHelpAppID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHelpAppID.AutoSize = True
        Me.lblHelpAppID.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpAppID.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblHelpAppID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpAppID.ForeColor = System.Drawing.Color.White
        Me.lblHelpAppID.Location = New System.Drawing.Point(644, 98)
        Me.lblHelpAppID.Margin = New System.Windows.Forms.Padding(4)
        Me.lblHelpAppID.Name = "lblHelpAppID"
        Me.lblHelpAppID.Size = New System.Drawing.Size(18, 20)
        Me.lblHelpAppID.TabIndex = 14
        Me.lblHelpAppID.Text = "?"
        '
        'txtApplicationID
        '
        Me.txtApplicationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtApplicationID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApplicationID.Location = New System.Drawing.Point(201, 97)
        Me.txtApplicationID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtApplicationID.MaxLength = 6
        Me.txtApplicationID.Name = "txtApplicationID"
        Me.txtApplicationID.Size = New System.Drawing.Size(88, 22)
        Me.txtApplicationID.TabIndex = 13
        Me.txtApplicationID.Text = "585052"
        '
        'lblHelpCustomMasterKey
        '
        Me.lblHelpCustomMasterKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHelpCustomMasterKey.AutoSize = True
        Me.lblHelpCustomMasterKey.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpCustomMasterKey.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblHelpCustomMasterKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpCustomMasterKey.ForeColor = System.Drawing.Color.White
        Me.lblHelpCustomMasterKey.Location = New System.Drawing.Point(644, 66)
        Me.lblHelpCustomMasterKey.Margin = New System.Windows.Forms.Padding(4)
        Me.lblHelpCustomMasterKey.Name = "lblHelpCustomMasterKey"
        Me.lblHelpCustomMasterKey.Size = New System.Drawing.Size(18, 20)
        Me.lblHelpCustomMasterKey.TabIndex = 11
        Me.lblHelpCustomMasterKey.Text = "?"
        Me.lblHelpCustomMasterKey.Visible = False
        '
        'lblHelpDesfireMasterKey
        '
        Me.lblHelpDesfireMasterKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHelpDesfireMasterKey.AutoSize = True
        Me.lblHelpDesfireMasterKey.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDesfireMasterKey.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblHelpDesfireMasterKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpDesfireMasterKey.ForeColor = System.Drawing.Color.White
        Me.lblHelpDesfireMasterKey.Location = New System.Drawing.Point(644, 33)
        Me.lblHelpDesfireMasterKey.Margin = New System.Windows.Forms.Padding(4)
        Me.lblHelpDesfireMasterKey.Name = "lblHelpDesfireMasterKey"
        Me.lblHelpDesfireMasterKey.Size = New System.Drawing.Size(18, 20)
        Me.lblHelpDesfireMasterKey.TabIndex = 9
        Me.lblHelpDesfireMasterKey.Text = "?"
        Me.lblHelpDesfireMasterKey.Visible = False
        '
        'lblCustomMasterKey
        '
        Me.lblCustomMasterKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomMasterKey.AutoSize = True
        Me.lblCustomMasterKey.Location = New System.Drawing.Point(4, 68)
        Me.lblCustomMasterKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCustomMasterKey.Name = "lblCustomMasterKey"
        Me.lblCustomMasterKey.Size = New System.Drawing.Size(131, 16)
        Me.lblCustomMasterKey.TabIndex = 6
        Me.lblCustomMasterKey.Text = "lblCustomMasterKey"
        Me.lblCustomMasterKey.Visible = False
        '
        'lblDesfireMasterKey
        '
        Me.lblDesfireMasterKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDesfireMasterKey.AutoSize = True
        Me.lblDesfireMasterKey.Location = New System.Drawing.Point(4, 35)
        Me.lblDesfireMasterKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDesfireMasterKey.Name = "lblDesfireMasterKey"
        Me.lblDesfireMasterKey.Size = New System.Drawing.Size(129, 16)
        Me.lblDesfireMasterKey.TabIndex = 3
        Me.lblDesfireMasterKey.Text = "lblDesfireMasterKey"
        Me.lblDesfireMasterKey.Visible = False
        '
        'lblFileID
        '
        Me.lblFileID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFileID.AutoSize = True
        Me.lblFileID.Location = New System.Drawing.Point(4, 167)
        Me.lblFileID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFileID.Name = "lblFileID"
        Me.lblFileID.Size = New System.Drawing.Size(57, 16)
        Me.lblFileID.TabIndex = 7
        Me.lblFileID.Text = "lblFileID"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.SetColumnSpan(Me.FlowLayoutPanel4, 2)
        Me.FlowLayoutPanel4.Controls.Add(Me.rbDefaultMasterKey)
        Me.FlowLayoutPanel4.Controls.Add(Me.rbCustomMasterKey)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(201, 29)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(307, 28)
        Me.FlowLayoutPanel4.TabIndex = 8
        '
        'rbDefaultMasterKey
        '
        Me.rbDefaultMasterKey.AutoSize = True
        Me.rbDefaultMasterKey.Checked = True
        Me.rbDefaultMasterKey.Location = New System.Drawing.Point(4, 4)
        Me.rbDefaultMasterKey.Margin = New System.Windows.Forms.Padding(4)
        Me.rbDefaultMasterKey.Name = "rbDefaultMasterKey"
        Me.rbDefaultMasterKey.Size = New System.Drawing.Size(144, 20)
        Me.rbDefaultMasterKey.TabIndex = 0
        Me.rbDefaultMasterKey.TabStop = True
        Me.rbDefaultMasterKey.Text = "rbDefaultMasterKey"
        Me.rbDefaultMasterKey.UseVisualStyleBackColor = True
        Me.rbDefaultMasterKey.Visible = False
        '
        'rbCustomMasterKey
        '
        Me.rbCustomMasterKey.AutoSize = True
        Me.rbCustomMasterKey.Location = New System.Drawing.Point(156, 4)
        Me.rbCustomMasterKey.Margin = New System.Windows.Forms.Padding(4)
        Me.rbCustomMasterKey.Name = "rbCustomMasterKey"
        Me.rbCustomMasterKey.Size = New System.Drawing.Size(147, 20)
        Me.rbCustomMasterKey.TabIndex = 1
        Me.rbCustomMasterKey.Text = "rbCustomMasterKey"
        Me.rbCustomMasterKey.UseVisualStyleBackColor = True
        Me.rbCustomMasterKey.Visible = False
        '
        'txtCustomMasterKey
        '
        Me.txtCustomMasterKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TableLayoutPanel10.SetColumnSpan(Me.txtCustomMasterKey, 2)
        Me.txtCustomMasterKey.Enabled = False
        Me.txtCustomMasterKey.Location = New System.Drawing.Point(201, 65)
        Me.txtCustomMasterKey.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCustomMasterKey.MaxLength = 32
        Me.txtCustomMasterKey.Name = "txtCustomMasterKey"
        Me.txtCustomMasterKey.Size = New System.Drawing.Size(291, 22)
        Me.txtCustomMasterKey.TabIndex = 12
        Me.txtCustomMasterKey.Text = "00000000000000000000000000000000"
        Me.txtCustomMasterKey.Visible = False
        '
        'btnRandomAID
        '
        Me.btnRandomAID.AutoSize = True
        Me.btnRandomAID.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRandomAID.Location = New System.Drawing.Point(500, 95)
        Me.btnRandomAID.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRandomAID.Name = "btnRandomAID"
        Me.btnRandomAID.Size = New System.Drawing.Size(110, 26)
        Me.btnRandomAID.TabIndex = 15
        Me.btnRandomAID.Text = "btnRandomAID"
        Me.btnRandomAID.UseVisualStyleBackColor = True
        '
        'comboFileID
        '
        Me.comboFileID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel10.SetColumnSpan(Me.comboFileID, 2)
        Me.comboFileID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFileID.FormattingEnabled = True
        Me.comboFileID.Location = New System.Drawing.Point(201, 163)
        Me.comboFileID.Margin = New System.Windows.Forms.Padding(4)
        Me.comboFileID.Name = "comboFileID"
        Me.comboFileID.Size = New System.Drawing.Size(88, 24)
        Me.comboFileID.TabIndex = 16
        '
        'lblHelpFileID
        '
        Me.lblHelpFileID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHelpFileID.AutoSize = True
        Me.lblHelpFileID.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpFileID.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblHelpFileID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpFileID.ForeColor = System.Drawing.Color.White
        Me.lblHelpFileID.Location = New System.Drawing.Point(644, 165)
        Me.lblHelpFileID.Margin = New System.Windows.Forms.Padding(4)
        Me.lblHelpFileID.Name = "lblHelpFileID"
        Me.lblHelpFileID.Size = New System.Drawing.Size(18, 20)
        Me.lblHelpFileID.TabIndex = 17
        Me.lblHelpFileID.Text = "?"
        '
        'lblEncryptionParametersTitle
        '
        Me.lblEncryptionParametersTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblEncryptionParametersTitle.AutoSize = True
        Me.lblEncryptionParametersTitle.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblEncryptionParametersTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel10.SetColumnSpan(Me.lblEncryptionParametersTitle, 4)
        Me.lblEncryptionParametersTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncryptionParametersTitle.Location = New System.Drawing.Point(4, 0)
        Me.lblEncryptionParametersTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEncryptionParametersTitle.Name = "lblEncryptionParametersTitle"
        Me.lblEncryptionParametersTitle.Size = New System.Drawing.Size(718, 25)
        Me.lblEncryptionParametersTitle.TabIndex = 18
        Me.lblEncryptionParametersTitle.Text = "lblEncryptionParametersTitle"
        Me.lblEncryptionParametersTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblApplicationID
        '
        Me.lblApplicationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblApplicationID.AutoSize = True
        Me.lblApplicationID.Location = New System.Drawing.Point(4, 100)
        Me.lblApplicationID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblApplicationID.Name = "lblApplicationID"
        Me.lblApplicationID.Size = New System.Drawing.Size(102, 16)
        Me.lblApplicationID.TabIndex = 4
        Me.lblApplicationID.Text = "lblApplicationID"
        '
        'lblApplicationKey
        '
        Me.lblApplicationKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblApplicationKey.AutoSize = True
        Me.lblApplicationKey.Location = New System.Drawing.Point(4, 134)
        Me.lblApplicationKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblApplicationKey.Name = "lblApplicationKey"
        Me.lblApplicationKey.Size = New System.Drawing.Size(112, 16)
        Me.lblApplicationKey.TabIndex = 21
        Me.lblApplicationKey.Text = "lblApplicationKey"
        '
        'txtApplicationKey
        '
        Me.txtApplicationKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtApplicationKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApplicationKey.Location = New System.Drawing.Point(201, 131)
        Me.txtApplicationKey.Margin = New System.Windows.Forms.Padding(4)
        Me.txtApplicationKey.MaxLength = 32
        Me.txtApplicationKey.Name = "txtApplicationKey"
        Me.txtApplicationKey.Size = New System.Drawing.Size(291, 22)
        Me.txtApplicationKey.TabIndex = 22
        Me.txtApplicationKey.Text = "00000000000000000000000000000000"
        '
        'btnSave
        '
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSave.Location = New System.Drawing.Point(500, 224)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(136, 26)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(644, 224)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRandomAppKey
        '
        Me.btnRandomAppKey.AutoSize = True
        Me.btnRandomAppKey.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRandomAppKey.Location = New System.Drawing.Point(500, 129)
        Me.btnRandomAppKey.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRandomAppKey.Name = "btnRandomAppKey"
        Me.btnRandomAppKey.Size = New System.Drawing.Size(136, 26)
        Me.btnRandomAppKey.TabIndex = 23
        Me.btnRandomAppKey.Text = "btnRandomAppKey"
        Me.btnRandomAppKey.UseVisualStyleBackColor = True
        '
        'frmEncryption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(726, 254)
        Me.Controls.Add(Me.TableLayoutPanel10)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmEncryption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmEncryption"
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents lblAppKeyHelp As Label
    Friend WithEvents btnRandomAppKey As Button
    Friend WithEvents lblHelpAppID As Label
    Friend WithEvents txtApplicationID As TextBoxHex
    Friend WithEvents lblHelpCustomMasterKey As Label
    Friend WithEvents lblHelpDesfireMasterKey As Label
    Friend WithEvents lblCustomMasterKey As Label
    Friend WithEvents lblDesfireMasterKey As Label
    Friend WithEvents lblFileID As Label
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents rbDefaultMasterKey As RadioButton
    Friend WithEvents rbCustomMasterKey As RadioButton
    Friend WithEvents txtCustomMasterKey As TextBoxHex
    Friend WithEvents btnRandomAID As Button
    Friend WithEvents comboFileID As ComboBox
    Friend WithEvents lblHelpFileID As Label
    Friend WithEvents lblEncryptionParametersTitle As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblApplicationID As Label
    Friend WithEvents lblApplicationKey As Label
    Friend WithEvents txtApplicationKey As TextBoxHex
End Class
