<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteEvents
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeleteEvents))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblDeleteEventsExplanation = New System.Windows.Forms.Label()
        Me.rbUseDate = New System.Windows.Forms.RadioButton()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.rbUsePeriod = New System.Windows.Forms.RadioButton()
        Me.ComboMonths = New System.Windows.Forms.ComboBox()
        Me.lblMonths = New System.Windows.Forms.Label()
        Me.btnDeleteEvents = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.CheckShrinkDatabase = New System.Windows.Forms.CheckBox()
        Me.CheckDeleteSystemLog = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(161, 522)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(0, 0)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWarning.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblWarning, 3)
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(4, 12)
        Me.lblWarning.Margin = New System.Windows.Forms.Padding(4, 12, 4, 0)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(75, 17)
        Me.lblWarning.TabIndex = 1
        Me.lblWarning.Text = "lblWarning"
        '
        'lblDeleteEventsExplanation
        '
        Me.lblDeleteEventsExplanation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDeleteEventsExplanation.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDeleteEventsExplanation, 3)
        Me.lblDeleteEventsExplanation.ForeColor = System.Drawing.Color.Red
        Me.lblDeleteEventsExplanation.Location = New System.Drawing.Point(4, 29)
        Me.lblDeleteEventsExplanation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 20)
        Me.lblDeleteEventsExplanation.Name = "lblDeleteEventsExplanation"
        Me.lblDeleteEventsExplanation.Size = New System.Drawing.Size(179, 17)
        Me.lblDeleteEventsExplanation.TabIndex = 0
        Me.lblDeleteEventsExplanation.Text = "lblDeleteEventsExplanation"
        '
        'rbUseDate
        '
        Me.rbUseDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbUseDate.AutoSize = True
        Me.rbUseDate.Checked = True
        Me.rbUseDate.Location = New System.Drawing.Point(3, 70)
        Me.rbUseDate.Name = "rbUseDate"
        Me.rbUseDate.Size = New System.Drawing.Size(94, 21)
        Me.rbUseDate.TabIndex = 4
        Me.rbUseDate.TabStop = True
        Me.rbUseDate.Text = "rbUseDate"
        Me.rbUseDate.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.dtpDate, 2)
        Me.dtpDate.CustomFormat = "MMMM yyyy"
        Me.dtpDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(114, 69)
        Me.dtpDate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(529, 23)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2018, 2, 1, 0, 0, 0, 0)
        '
        'rbUsePeriod
        '
        Me.rbUsePeriod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbUsePeriod.AutoSize = True
        Me.rbUsePeriod.Location = New System.Drawing.Point(3, 100)
        Me.rbUsePeriod.Name = "rbUsePeriod"
        Me.rbUsePeriod.Size = New System.Drawing.Size(105, 21)
        Me.rbUsePeriod.TabIndex = 5
        Me.rbUsePeriod.Text = "rbUsePeriod"
        Me.rbUsePeriod.UseVisualStyleBackColor = True
        '
        'ComboMonths
        '
        Me.ComboMonths.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboMonths.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMonths.Enabled = False
        Me.ComboMonths.FormattingEnabled = True
        Me.ComboMonths.Items.AddRange(New Object() {"6", "9", "12", "18", "24", "36", "48", "60", "72", "84", "96", "108", "120"})
        Me.ComboMonths.Location = New System.Drawing.Point(114, 98)
        Me.ComboMonths.Name = "ComboMonths"
        Me.ComboMonths.Size = New System.Drawing.Size(455, 25)
        Me.ComboMonths.TabIndex = 6
        '
        'lblMonths
        '
        Me.lblMonths.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonths.AutoSize = True
        Me.lblMonths.Location = New System.Drawing.Point(575, 102)
        Me.lblMonths.Name = "lblMonths"
        Me.lblMonths.Size = New System.Drawing.Size(68, 17)
        Me.lblMonths.TabIndex = 7
        Me.lblMonths.Text = "lblMonths"
        '
        'btnDeleteEvents
        '
        Me.btnDeleteEvents.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteEvents.AutoEllipsis = True
        Me.btnDeleteEvents.AutoSize = True
        Me.btnDeleteEvents.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDeleteEvents.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnDeleteEvents, 2)
        Me.btnDeleteEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteEvents.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDeleteEvents.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDeleteEvents.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDeleteEvents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteEvents.Location = New System.Drawing.Point(521, 221)
        Me.btnDeleteEvents.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnDeleteEvents.Name = "btnDeleteEvents"
        Me.btnDeleteEvents.Size = New System.Drawing.Size(122, 27)
        Me.btnDeleteEvents.TabIndex = 8
        Me.btnDeleteEvents.TabStop = False
        Me.btnDeleteEvents.Text = "btnDeleteEvents"
        Me.btnDeleteEvents.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckShrinkDatabase, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteEvents, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMonths, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboMonths, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.rbUsePeriod, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpDate, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.rbUseDate, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDeleteEventsExplanation, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWarning, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckDeleteSystemLog, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(646, 251)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 216)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'CheckShrinkDatabase
        '
        Me.CheckShrinkDatabase.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.CheckShrinkDatabase, 3)
        Me.CheckShrinkDatabase.Location = New System.Drawing.Point(3, 170)
        Me.CheckShrinkDatabase.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.CheckShrinkDatabase.Name = "CheckShrinkDatabase"
        Me.CheckShrinkDatabase.Size = New System.Drawing.Size(167, 21)
        Me.CheckShrinkDatabase.TabIndex = 10
        Me.CheckShrinkDatabase.Text = "CheckShrinkDatabase"
        Me.CheckShrinkDatabase.UseVisualStyleBackColor = True
        '
        'CheckDeleteSystemLog
        '
        Me.CheckDeleteSystemLog.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.CheckDeleteSystemLog, 3)
        Me.CheckDeleteSystemLog.Location = New System.Drawing.Point(3, 136)
        Me.CheckDeleteSystemLog.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.CheckDeleteSystemLog.Name = "CheckDeleteSystemLog"
        Me.CheckDeleteSystemLog.Size = New System.Drawing.Size(177, 21)
        Me.CheckDeleteSystemLog.TabIndex = 9
        Me.CheckDeleteSystemLog.Text = "CheckDeleteSystemLog"
        Me.CheckDeleteSystemLog.UseVisualStyleBackColor = True
        '
        'frmDeleteEvents
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 251)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDeleteEvents"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDeleteEvents"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Private WithEvents dtpDate As DateTimePicker
    Private WithEvents rbUseDate As RadioButton
    Private WithEvents rbUsePeriod As RadioButton
    Private WithEvents ComboMonths As ComboBox
    Private WithEvents lblMonths As Label
    Private WithEvents lblDeleteEventsExplanation As Label
    Private WithEvents lblWarning As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnDeleteEvents As Button
    Friend WithEvents CheckDeleteSystemLog As CheckBox
    Friend WithEvents CheckShrinkDatabase As CheckBox
    Friend WithEvents btnHelp As Button
End Class
