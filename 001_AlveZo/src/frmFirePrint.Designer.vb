<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirePrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFirePrint))
        Me.dgvPrinters = New System.Windows.Forms.DataGridView()
        Me.EnablePrint = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Printer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.checkEnablePrint = New System.Windows.Forms.CheckBox()
        Me.cbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblImportant = New System.Windows.Forms.Label()
        Me.chbSaveReport = New System.Windows.Forms.CheckBox()
        Me.txtSaveToFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.cbSaveAs = New System.Windows.Forms.ComboBox()
        Me.lblSaveAs = New System.Windows.Forms.Label()
        Me.lblSaveInfo = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtMailRecipients = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnMailServerSettings = New System.Windows.Forms.Button()
        Me.checkSendMail = New System.Windows.Forms.CheckBox()
        Me.lblMailHelp = New System.Windows.Forms.Label()
        CType(Me.dgvPrinters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvPrinters
        '
        Me.dgvPrinters.AllowUserToAddRows = False
        Me.dgvPrinters.AllowUserToDeleteRows = False
        Me.dgvPrinters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrinters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EnablePrint, Me.Printer})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvPrinters, 3)
        Me.dgvPrinters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrinters.Location = New System.Drawing.Point(3, 78)
        Me.dgvPrinters.Name = "dgvPrinters"
        Me.dgvPrinters.RowHeadersVisible = False
        Me.dgvPrinters.Size = New System.Drawing.Size(479, 144)
        Me.dgvPrinters.TabIndex = 1
        '
        'EnablePrint
        '
        Me.EnablePrint.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.EnablePrint.HeaderText = "EnablePrint"
        Me.EnablePrint.Name = "EnablePrint"
        Me.EnablePrint.Width = 67
        '
        'Printer
        '
        Me.Printer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Printer.HeaderText = "Printer"
        Me.Printer.Name = "Printer"
        Me.Printer.ReadOnly = True
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.BorderSize = 0
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChange.Location = New System.Drawing.Point(399, 388)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(83, 26)
        Me.btnChange.TabIndex = 7
        Me.btnChange.Text = "btnChange"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.AutoSize = True
        Me.btnTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTest.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTest.FlatAppearance.BorderSize = 0
        Me.btnTest.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnTest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTest.Location = New System.Drawing.Point(330, 388)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(63, 26)
        Me.btnTest.TabIndex = 9
        Me.btnTest.Text = "btnTest"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'checkEnablePrint
        '
        Me.checkEnablePrint.AutoSize = True
        Me.FlowLayoutPanel1.SetFlowBreak(Me.checkEnablePrint, True)
        Me.checkEnablePrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkEnablePrint.Location = New System.Drawing.Point(3, 3)
        Me.checkEnablePrint.Name = "checkEnablePrint"
        Me.checkEnablePrint.Size = New System.Drawing.Size(132, 20)
        Me.checkEnablePrint.TabIndex = 10
        Me.checkEnablePrint.Text = "checkEnablePrint"
        Me.checkEnablePrint.UseVisualStyleBackColor = True
        '
        'cbLanguage
        '
        Me.cbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FlowLayoutPanel1.SetFlowBreak(Me.cbLanguage, True)
        Me.cbLanguage.FormattingEnabled = True
        Me.cbLanguage.Location = New System.Drawing.Point(74, 29)
        Me.cbLanguage.Name = "cbLanguage"
        Me.cbLanguage.Size = New System.Drawing.Size(259, 21)
        Me.cbLanguage.TabIndex = 30
        '
        'lblLanguage
        '
        Me.lblLanguage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(3, 33)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(65, 13)
        Me.lblLanguage.TabIndex = 31
        Me.lblLanguage.Text = "lblLanguage"
        '
        'lblImportant
        '
        Me.lblImportant.AutoSize = True
        Me.lblImportant.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportant.Location = New System.Drawing.Point(3, 53)
        Me.lblImportant.Name = "lblImportant"
        Me.lblImportant.Size = New System.Drawing.Size(89, 16)
        Me.lblImportant.TabIndex = 32
        Me.lblImportant.Text = "lblImportant"
        '
        'chbSaveReport
        '
        Me.chbSaveReport.AutoSize = True
        Me.chbSaveReport.Location = New System.Drawing.Point(3, 228)
        Me.chbSaveReport.Name = "chbSaveReport"
        Me.chbSaveReport.Size = New System.Drawing.Size(101, 17)
        Me.chbSaveReport.TabIndex = 33
        Me.chbSaveReport.Text = "chbSaveReport"
        Me.chbSaveReport.UseVisualStyleBackColor = True
        '
        'txtSaveToFolder
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSaveToFolder, 2)
        Me.txtSaveToFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSaveToFolder.Enabled = False
        Me.txtSaveToFolder.Location = New System.Drawing.Point(3, 251)
        Me.txtSaveToFolder.Name = "txtSaveToFolder"
        Me.txtSaveToFolder.Size = New System.Drawing.Size(390, 20)
        Me.txtSaveToFolder.TabIndex = 34
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowse.AutoSize = True
        Me.btnBrowse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBrowse.Location = New System.Drawing.Point(415, 251)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(67, 23)
        Me.btnBrowse.TabIndex = 35
        Me.btnBrowse.Text = "btnBrowse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'cbSaveAs
        '
        Me.cbSaveAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSaveAs.FormattingEnabled = True
        Me.cbSaveAs.Location = New System.Drawing.Point(129, 280)
        Me.cbSaveAs.Name = "cbSaveAs"
        Me.cbSaveAs.Size = New System.Drawing.Size(139, 21)
        Me.cbSaveAs.TabIndex = 36
        '
        'lblSaveAs
        '
        Me.lblSaveAs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSaveAs.AutoSize = True
        Me.lblSaveAs.Location = New System.Drawing.Point(3, 284)
        Me.lblSaveAs.Name = "lblSaveAs"
        Me.lblSaveAs.Size = New System.Drawing.Size(54, 13)
        Me.lblSaveAs.TabIndex = 37
        Me.lblSaveAs.Text = "lblSaveAs"
        '
        'lblSaveInfo
        '
        Me.lblSaveInfo.AutoSize = True
        Me.lblSaveInfo.BackColor = System.Drawing.SystemColors.Info
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSaveInfo, 2)
        Me.lblSaveInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSaveInfo.Location = New System.Drawing.Point(129, 225)
        Me.lblSaveInfo.Name = "lblSaveInfo"
        Me.lblSaveInfo.Size = New System.Drawing.Size(353, 23)
        Me.lblSaveInfo.TabIndex = 39
        Me.lblSaveInfo.Text = "lblSaveInfo"
        '
        'btnHelp
        '
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 382)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 160
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.txtSaveToFolder, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMailRecipients, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBrowse, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSaveInfo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbSaveAs, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSaveAs, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvPrinters, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSaveReport, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTest, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMailServerSettings, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.checkSendMail, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMailHelp, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(485, 417)
        Me.TableLayoutPanel1.TabIndex = 161
        '
        'txtMailRecipients
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMailRecipients, 2)
        Me.txtMailRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMailRecipients.Enabled = False
        Me.txtMailRecipients.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMailRecipients.Location = New System.Drawing.Point(129, 307)
        Me.txtMailRecipients.MaxLength = 255
        Me.txtMailRecipients.Name = "txtMailRecipients"
        Me.txtMailRecipients.Size = New System.Drawing.Size(353, 20)
        Me.txtMailRecipients.TabIndex = 164
        Me.txtMailRecipients.Text = " "
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 3)
        Me.FlowLayoutPanel1.Controls.Add(Me.checkEnablePrint)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblLanguage)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbLanguage)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblImportant)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(479, 69)
        Me.FlowLayoutPanel1.TabIndex = 161
        '
        'btnMailServerSettings
        '
        Me.btnMailServerSettings.AutoSize = True
        Me.btnMailServerSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMailServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMailServerSettings.Location = New System.Drawing.Point(3, 333)
        Me.btnMailServerSettings.Name = "btnMailServerSettings"
        Me.btnMailServerSettings.Size = New System.Drawing.Size(120, 23)
        Me.btnMailServerSettings.TabIndex = 166
        Me.btnMailServerSettings.Text = "btnMailServerSettings"
        Me.btnMailServerSettings.UseVisualStyleBackColor = True
        '
        'checkSendMail
        '
        Me.checkSendMail.AutoSize = True
        Me.checkSendMail.Location = New System.Drawing.Point(3, 307)
        Me.checkSendMail.Name = "checkSendMail"
        Me.checkSendMail.Size = New System.Drawing.Size(100, 17)
        Me.checkSendMail.TabIndex = 163
        Me.checkSendMail.Text = "checkSendMail"
        Me.checkSendMail.UseVisualStyleBackColor = True
        '
        'lblMailHelp
        '
        Me.lblMailHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMailHelp.AutoSize = True
        Me.lblMailHelp.BackColor = System.Drawing.SystemColors.Info
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblMailHelp, 2)
        Me.lblMailHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailHelp.Location = New System.Drawing.Point(129, 338)
        Me.lblMailHelp.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMailHelp.Name = "lblMailHelp"
        Me.lblMailHelp.Size = New System.Drawing.Size(58, 13)
        Me.lblMailHelp.TabIndex = 165
        Me.lblMailHelp.Text = "lblMailHelp"
        '
        'frmFirePrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 417)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmFirePrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFirePrint"
        CType(Me.dgvPrinters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvPrinters As System.Windows.Forms.DataGridView
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents checkEnablePrint As System.Windows.Forms.CheckBox
    Friend WithEvents cbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblImportant As System.Windows.Forms.Label
    Friend WithEvents chbSaveReport As System.Windows.Forms.CheckBox
    Friend WithEvents txtSaveToFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents cbSaveAs As System.Windows.Forms.ComboBox
    Friend WithEvents lblSaveAs As System.Windows.Forms.Label
    Friend WithEvents lblSaveInfo As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents EnablePrint As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Printer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents checkSendMail As CheckBox
    Friend WithEvents txtMailRecipients As TextBox
    Friend WithEvents lblMailHelp As Label
    Friend WithEvents btnMailServerSettings As Button
End Class
