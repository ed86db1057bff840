<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClientParameters))
        Me.btnChange = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMaxEvents = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMinEvents = New System.Windows.Forms.TextBox()
        Me.chkCardFormat = New System.Windows.Forms.CheckBox()
        Me.chkUseCache = New System.Windows.Forms.CheckBox()
        Me.lblDefaultCardPrinter = New System.Windows.Forms.Label()
        Me.comboCardPrinters = New System.Windows.Forms.ComboBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEventUserImagesize = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboBoxEventUserImageSize = New System.Windows.Forms.ComboBox()
        Me.cbShowUserImage = New System.Windows.Forms.CheckBox()
        Me.cbShowEventImages = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.Location = New System.Drawing.Point(442, 247)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(4)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(86, 26)
        Me.btnChange.TabIndex = 6
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "When events table is over"
        '
        'txtMaxEvents
        '
        Me.txtMaxEvents.Location = New System.Drawing.Point(174, 4)
        Me.txtMaxEvents.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxEvents.MaxLength = 5
        Me.txtMaxEvents.Name = "txtMaxEvents"
        Me.txtMaxEvents.Size = New System.Drawing.Size(79, 22)
        Me.txtMaxEvents.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(261, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "rows, reduce to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMinEvents
        '
        Me.txtMinEvents.Location = New System.Drawing.Point(367, 4)
        Me.txtMinEvents.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinEvents.MaxLength = 5
        Me.txtMinEvents.Name = "txtMinEvents"
        Me.txtMinEvents.Size = New System.Drawing.Size(79, 22)
        Me.txtMinEvents.TabIndex = 14
        '
        'chkCardFormat
        '
        Me.chkCardFormat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCardFormat.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkCardFormat, 2)
        Me.chkCardFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCardFormat.Location = New System.Drawing.Point(4, 42)
        Me.chkCardFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCardFormat.Name = "chkCardFormat"
        Me.chkCardFormat.Size = New System.Drawing.Size(308, 20)
        Me.chkCardFormat.TabIndex = 15
        Me.chkCardFormat.Text = "Display events with site code + user card format"
        Me.chkCardFormat.UseVisualStyleBackColor = True
        '
        'chkUseCache
        '
        Me.chkUseCache.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkUseCache.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkUseCache, 2)
        Me.chkUseCache.Location = New System.Drawing.Point(4, 70)
        Me.chkUseCache.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUseCache.Name = "chkUseCache"
        Me.chkUseCache.Size = New System.Drawing.Size(162, 20)
        Me.chkUseCache.TabIndex = 16
        Me.chkUseCache.Text = "Use Cache for Servers"
        Me.chkUseCache.UseVisualStyleBackColor = True
        '
        'lblDefaultCardPrinter
        '
        Me.lblDefaultCardPrinter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDefaultCardPrinter.AutoSize = True
        Me.lblDefaultCardPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.lblDefaultCardPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefaultCardPrinter.Location = New System.Drawing.Point(4, 102)
        Me.lblDefaultCardPrinter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefaultCardPrinter.Name = "lblDefaultCardPrinter"
        Me.lblDefaultCardPrinter.Size = New System.Drawing.Size(123, 16)
        Me.lblDefaultCardPrinter.TabIndex = 17
        Me.lblDefaultCardPrinter.Text = "Default Card Printer"
        '
        'comboCardPrinters
        '
        Me.comboCardPrinters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboCardPrinters.FormattingEnabled = True
        Me.comboCardPrinters.Location = New System.Drawing.Point(159, 98)
        Me.comboCardPrinters.Margin = New System.Windows.Forms.Padding(4)
        Me.comboCardPrinters.Name = "comboCardPrinters"
        Me.comboCardPrinters.Size = New System.Drawing.Size(369, 24)
        Me.comboCardPrinters.TabIndex = 18
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(4, 234)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(43, 39)
        Me.btnHelp.TabIndex = 159
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxEventUserImageSize, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEventUserImagesize, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cbShowUserImage, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cbShowEventImages, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.comboCardPrinters, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkUseCache, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCardFormat, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDefaultCardPrinter, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(532, 277)
        Me.TableLayoutPanel1.TabIndex = 160
        '
        'lblEventUserImagesize
        '
        Me.lblEventUserImagesize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEventUserImagesize.AutoSize = True
        Me.lblEventUserImagesize.BackColor = System.Drawing.SystemColors.Control
        Me.lblEventUserImagesize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEventUserImagesize.Location = New System.Drawing.Point(4, 190)
        Me.lblEventUserImagesize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEventUserImagesize.Name = "lblEventUserImagesize"
        Me.lblEventUserImagesize.Size = New System.Drawing.Size(147, 16)
        Me.lblEventUserImagesize.TabIndex = 164
        Me.lblEventUserImagesize.Text = "lblEventUserImagesize"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtMaxEvents)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtMinEvents)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(450, 30)
        Me.FlowLayoutPanel1.TabIndex = 160
        '
        'ComboBoxEventUserImageSize
        '
        Me.ComboBoxEventUserImageSize.DisplayMember = "100"
        Me.ComboBoxEventUserImageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEventUserImageSize.FormattingEnabled = True
        Me.ComboBoxEventUserImageSize.Location = New System.Drawing.Point(159, 186)
        Me.ComboBoxEventUserImageSize.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEventUserImageSize.Name = "ComboBoxEventUserImageSize"
        Me.ComboBoxEventUserImageSize.Size = New System.Drawing.Size(98, 24)
        Me.ComboBoxEventUserImageSize.TabIndex = 165
        '
        'cbShowUserImage
        '
        Me.cbShowUserImage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbShowUserImage.AutoSize = True
        Me.cbShowUserImage.Checked = My.MySettings.Default.ShowUserEventIcon
        Me.cbShowUserImage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbShowUserImage, 2)
        Me.cbShowUserImage.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowUserEventIcon", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbShowUserImage.Location = New System.Drawing.Point(4, 158)
        Me.cbShowUserImage.Margin = New System.Windows.Forms.Padding(4)
        Me.cbShowUserImage.Name = "cbShowUserImage"
        Me.cbShowUserImage.Size = New System.Drawing.Size(142, 20)
        Me.cbShowUserImage.TabIndex = 163
        Me.cbShowUserImage.Text = "cbShowUserImage"
        Me.cbShowUserImage.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cbShowUserImage.UseVisualStyleBackColor = True
        '
        'cbShowEventImages
        '
        Me.cbShowEventImages.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbShowEventImages.AutoSize = True
        Me.cbShowEventImages.Checked = My.MySettings.Default.ShowHardwareEventIcon
        Me.cbShowEventImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbShowEventImages, 2)
        Me.cbShowEventImages.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowHardwareEventIcon", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbShowEventImages.Location = New System.Drawing.Point(4, 130)
        Me.cbShowEventImages.Margin = New System.Windows.Forms.Padding(4)
        Me.cbShowEventImages.Name = "cbShowEventImages"
        Me.cbShowEventImages.Size = New System.Drawing.Size(154, 20)
        Me.cbShowEventImages.TabIndex = 162
        Me.cbShowEventImages.Text = "cbShowEventImages"
        Me.cbShowEventImages.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cbShowEventImages.UseVisualStyleBackColor = True
        '
        'frmClientParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 277)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmClientParameters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Client parameters"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnChange As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtMaxEvents As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtMinEvents As TextBox
    Friend WithEvents chkCardFormat As CheckBox
    Friend WithEvents chkUseCache As CheckBox
    Friend WithEvents lblDefaultCardPrinter As Label
    Friend WithEvents comboCardPrinters As ComboBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cbShowUserImage As CheckBox
    Friend WithEvents cbShowEventImages As CheckBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ComboBoxEventUserImageSize As ComboBox
    Friend WithEvents lblEventUserImagesize As Label
End Class
