<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCardDetailsUSB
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
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblCardID = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtUserCode = New System.Windows.Forms.TextBox()
        Me.lblUserCode = New System.Windows.Forms.Label()
        Me.txtSiteCode = New System.Windows.Forms.TextBox()
        Me.lblSiteCode = New System.Windows.Forms.Label()
        Me.txtUserCode_Wiegand26 = New System.Windows.Forms.TextBox()
        Me.txtSiteCode_Wiegand26 = New System.Windows.Forms.TextBox()
        Me.txtID_Wiegand26 = New System.Windows.Forms.TextBox()
        Me.lblCardType = New System.Windows.Forms.Label()
        Me.txtCardType = New System.Windows.Forms.TextBox()
        Me.btnGoToUser = New System.Windows.Forms.Button()
        Me.chbFinger1 = New System.Windows.Forms.CheckBox()
        Me.chbFinger2 = New System.Windows.Forms.CheckBox()
        Me.btnFormat = New System.Windows.Forms.Button()
        Me.btnReadCard = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblDesktopCardType = New System.Windows.Forms.Label()
        Me.ComboCardType = New System.Windows.Forms.ComboBox()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblWiegand26 = New System.Windows.Forms.Label()
        Me.lblWiegand34 = New System.Windows.Forms.Label()
        Me.lblFingersOnCard = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tlpMain.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(4, 56)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(50, 16)
        Me.lblUser.TabIndex = 0
        Me.lblUser.Text = "lblUser"
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.BackColor = System.Drawing.Color.White
        Me.tlpMain.SetColumnSpan(Me.txtUserName, 2)
        Me.txtUserName.Location = New System.Drawing.Point(145, 53)
        Me.txtUserName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(544, 22)
        Me.txtUserName.TabIndex = 1
        '
        'lblCardID
        '
        Me.lblCardID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCardID.AutoSize = True
        Me.lblCardID.Location = New System.Drawing.Point(4, 122)
        Me.lblCardID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCardID.Name = "lblCardID"
        Me.lblCardID.Size = New System.Drawing.Size(63, 16)
        Me.lblCardID.TabIndex = 2
        Me.lblCardID.Text = "lblCardID"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.White
        Me.txtID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtID.Location = New System.Drawing.Point(145, 119)
        Me.txtID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(268, 22)
        Me.txtID.TabIndex = 3
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUserCode
        '
        Me.txtUserCode.BackColor = System.Drawing.Color.White
        Me.txtUserCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserCode.Location = New System.Drawing.Point(145, 179)
        Me.txtUserCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserCode.Name = "txtUserCode"
        Me.txtUserCode.ReadOnly = True
        Me.txtUserCode.Size = New System.Drawing.Size(268, 22)
        Me.txtUserCode.TabIndex = 7
        Me.txtUserCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUserCode
        '
        Me.lblUserCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserCode.AutoSize = True
        Me.lblUserCode.Location = New System.Drawing.Point(4, 182)
        Me.lblUserCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserCode.Name = "lblUserCode"
        Me.lblUserCode.Size = New System.Drawing.Size(83, 16)
        Me.lblUserCode.TabIndex = 6
        Me.lblUserCode.Text = "lblUserCode"
        '
        'txtSiteCode
        '
        Me.txtSiteCode.BackColor = System.Drawing.Color.White
        Me.txtSiteCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSiteCode.Location = New System.Drawing.Point(145, 149)
        Me.txtSiteCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSiteCode.Name = "txtSiteCode"
        Me.txtSiteCode.ReadOnly = True
        Me.txtSiteCode.Size = New System.Drawing.Size(268, 22)
        Me.txtSiteCode.TabIndex = 5
        Me.txtSiteCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSiteCode
        '
        Me.lblSiteCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSiteCode.AutoSize = True
        Me.lblSiteCode.Location = New System.Drawing.Point(4, 152)
        Me.lblSiteCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSiteCode.Name = "lblSiteCode"
        Me.lblSiteCode.Size = New System.Drawing.Size(77, 16)
        Me.lblSiteCode.TabIndex = 4
        Me.lblSiteCode.Text = "lblSiteCode"
        '
        'txtUserCode_Wiegand26
        '
        Me.txtUserCode_Wiegand26.BackColor = System.Drawing.Color.White
        Me.txtUserCode_Wiegand26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserCode_Wiegand26.Location = New System.Drawing.Point(421, 179)
        Me.txtUserCode_Wiegand26.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserCode_Wiegand26.Name = "txtUserCode_Wiegand26"
        Me.txtUserCode_Wiegand26.ReadOnly = True
        Me.txtUserCode_Wiegand26.Size = New System.Drawing.Size(268, 22)
        Me.txtUserCode_Wiegand26.TabIndex = 13
        Me.txtUserCode_Wiegand26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSiteCode_Wiegand26
        '
        Me.txtSiteCode_Wiegand26.BackColor = System.Drawing.Color.White
        Me.txtSiteCode_Wiegand26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSiteCode_Wiegand26.Location = New System.Drawing.Point(421, 149)
        Me.txtSiteCode_Wiegand26.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSiteCode_Wiegand26.Name = "txtSiteCode_Wiegand26"
        Me.txtSiteCode_Wiegand26.ReadOnly = True
        Me.txtSiteCode_Wiegand26.Size = New System.Drawing.Size(268, 22)
        Me.txtSiteCode_Wiegand26.TabIndex = 11
        Me.txtSiteCode_Wiegand26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtID_Wiegand26
        '
        Me.txtID_Wiegand26.BackColor = System.Drawing.Color.White
        Me.txtID_Wiegand26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtID_Wiegand26.Location = New System.Drawing.Point(421, 119)
        Me.txtID_Wiegand26.Margin = New System.Windows.Forms.Padding(4)
        Me.txtID_Wiegand26.Name = "txtID_Wiegand26"
        Me.txtID_Wiegand26.ReadOnly = True
        Me.txtID_Wiegand26.Size = New System.Drawing.Size(268, 22)
        Me.txtID_Wiegand26.TabIndex = 9
        Me.txtID_Wiegand26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCardType
        '
        Me.lblCardType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCardType.AutoSize = True
        Me.lblCardType.Location = New System.Drawing.Point(4, 232)
        Me.lblCardType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Size = New System.Drawing.Size(82, 16)
        Me.lblCardType.TabIndex = 6
        Me.lblCardType.Text = "lblCardType"
        '
        'txtCardType
        '
        Me.txtCardType.BackColor = System.Drawing.Color.White
        Me.tlpMain.SetColumnSpan(Me.txtCardType, 2)
        Me.txtCardType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardType.Location = New System.Drawing.Point(145, 229)
        Me.txtCardType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCardType.Name = "txtCardType"
        Me.txtCardType.ReadOnly = True
        Me.txtCardType.Size = New System.Drawing.Size(544, 22)
        Me.txtCardType.TabIndex = 7
        '
        'btnGoToUser
        '
        Me.btnGoToUser.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnGoToUser.AutoSize = True
        Me.btnGoToUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnGoToUser.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnGoToUser.Location = New System.Drawing.Point(443, 4)
        Me.btnGoToUser.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGoToUser.Name = "btnGoToUser"
        Me.btnGoToUser.Size = New System.Drawing.Size(99, 26)
        Me.btnGoToUser.TabIndex = 9
        Me.btnGoToUser.Text = "btnGoToUser"
        Me.btnGoToUser.UseVisualStyleBackColor = False
        '
        'chbFinger1
        '
        Me.chbFinger1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbFinger1.AutoCheck = False
        Me.chbFinger1.AutoSize = True
        Me.chbFinger1.Location = New System.Drawing.Point(145, 259)
        Me.chbFinger1.Margin = New System.Windows.Forms.Padding(4)
        Me.chbFinger1.Name = "chbFinger1"
        Me.chbFinger1.Size = New System.Drawing.Size(93, 20)
        Me.chbFinger1.TabIndex = 12
        Me.chbFinger1.Text = "chbFinger1"
        Me.chbFinger1.UseVisualStyleBackColor = True
        '
        'chbFinger2
        '
        Me.chbFinger2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbFinger2.AutoCheck = False
        Me.chbFinger2.AutoSize = True
        Me.chbFinger2.Location = New System.Drawing.Point(421, 259)
        Me.chbFinger2.Margin = New System.Windows.Forms.Padding(4)
        Me.chbFinger2.Name = "chbFinger2"
        Me.chbFinger2.Size = New System.Drawing.Size(93, 20)
        Me.chbFinger2.TabIndex = 13
        Me.chbFinger2.Text = "chbFinger2"
        Me.chbFinger2.UseVisualStyleBackColor = True
        '
        'btnFormat
        '
        Me.btnFormat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFormat.AutoSize = True
        Me.btnFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFormat.Location = New System.Drawing.Point(358, 4)
        Me.btnFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFormat.Name = "btnFormat"
        Me.btnFormat.Size = New System.Drawing.Size(77, 26)
        Me.btnFormat.TabIndex = 15
        Me.btnFormat.Text = "btnFormat"
        Me.btnFormat.UseVisualStyleBackColor = False
        Me.btnFormat.Visible = False
        '
        'btnReadCard
        '
        Me.btnReadCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadCard.AutoSize = True
        Me.btnReadCard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReadCard.Location = New System.Drawing.Point(252, 4)
        Me.btnReadCard.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReadCard.Name = "btnReadCard"
        Me.btnReadCard.Size = New System.Drawing.Size(98, 26)
        Me.btnReadCard.TabIndex = 16
        Me.btnReadCard.Text = "btnReadCard"
        Me.btnReadCard.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(4, 320)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(41, 33)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblDesktopCardType
        '
        Me.lblDesktopCardType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDesktopCardType.AutoSize = True
        Me.lblDesktopCardType.Location = New System.Drawing.Point(4, 6)
        Me.lblDesktopCardType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDesktopCardType.Name = "lblDesktopCardType"
        Me.lblDesktopCardType.Size = New System.Drawing.Size(133, 16)
        Me.lblDesktopCardType.TabIndex = 158
        Me.lblDesktopCardType.Text = "lblDesktopCardType"
        '
        'ComboCardType
        '
        Me.tlpMain.SetColumnSpan(Me.ComboCardType, 2)
        Me.ComboCardType.DisplayMember = "Key"
        Me.ComboCardType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCardType.FormattingEnabled = True
        Me.ComboCardType.Location = New System.Drawing.Point(145, 4)
        Me.ComboCardType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboCardType.Name = "ComboCardType"
        Me.ComboCardType.Size = New System.Drawing.Size(544, 24)
        Me.ComboCardType.TabIndex = 159
        Me.ComboCardType.ValueMember = "Value"
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Controls.Add(Me.chbFinger2, 2, 10)
        Me.tlpMain.Controls.Add(Me.btnHelp, 0, 12)
        Me.tlpMain.Controls.Add(Me.txtCardType, 1, 9)
        Me.tlpMain.Controls.Add(Me.ComboCardType, 1, 0)
        Me.tlpMain.Controls.Add(Me.lblCardType, 0, 9)
        Me.tlpMain.Controls.Add(Me.lblDesktopCardType, 0, 0)
        Me.tlpMain.Controls.Add(Me.chbFinger1, 1, 10)
        Me.tlpMain.Controls.Add(Me.txtUserCode, 1, 7)
        Me.tlpMain.Controls.Add(Me.lblUser, 0, 2)
        Me.tlpMain.Controls.Add(Me.txtSiteCode_Wiegand26, 2, 6)
        Me.tlpMain.Controls.Add(Me.lblUserCode, 0, 7)
        Me.tlpMain.Controls.Add(Me.txtUserName, 1, 2)
        Me.tlpMain.Controls.Add(Me.txtID_Wiegand26, 2, 5)
        Me.tlpMain.Controls.Add(Me.txtSiteCode, 1, 6)
        Me.tlpMain.Controls.Add(Me.lblSiteCode, 0, 6)
        Me.tlpMain.Controls.Add(Me.txtID, 1, 5)
        Me.tlpMain.Controls.Add(Me.lblCardID, 0, 5)
        Me.tlpMain.Controls.Add(Me.lblWiegand26, 2, 4)
        Me.tlpMain.Controls.Add(Me.lblWiegand34, 1, 4)
        Me.tlpMain.Controls.Add(Me.txtUserCode_Wiegand26, 2, 7)
        Me.tlpMain.Controls.Add(Me.lblFingersOnCard, 0, 10)
        Me.tlpMain.Controls.Add(Me.FlowLayoutPanel1, 1, 12)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 13
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(693, 357)
        Me.tlpMain.TabIndex = 160
        '
        'lblWiegand26
        '
        Me.lblWiegand26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblWiegand26.AutoSize = True
        Me.lblWiegand26.Location = New System.Drawing.Point(510, 99)
        Me.lblWiegand26.Name = "lblWiegand26"
        Me.lblWiegand26.Size = New System.Drawing.Size(90, 16)
        Me.lblWiegand26.TabIndex = 11
        Me.lblWiegand26.Text = "lblWiegand26"
        '
        'lblWiegand34
        '
        Me.lblWiegand34.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblWiegand34.AutoSize = True
        Me.lblWiegand34.Location = New System.Drawing.Point(234, 99)
        Me.lblWiegand34.Name = "lblWiegand34"
        Me.lblWiegand34.Size = New System.Drawing.Size(90, 16)
        Me.lblWiegand34.TabIndex = 10
        Me.lblWiegand34.Text = "lblWiegand34"
        '
        'lblFingersOnCard
        '
        Me.lblFingersOnCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFingersOnCard.AutoSize = True
        Me.lblFingersOnCard.Location = New System.Drawing.Point(3, 261)
        Me.lblFingersOnCard.Name = "lblFingersOnCard"
        Me.lblFingersOnCard.Size = New System.Drawing.Size(112, 16)
        Me.lblFingersOnCard.TabIndex = 14
        Me.lblFingersOnCard.Text = "lblFingersOnCard"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMain.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnGoToUser)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnFormat)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnReadCard)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(144, 319)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(546, 35)
        Me.FlowLayoutPanel1.TabIndex = 160
        '
        'frmCardDetailsUSB
        '
        Me.AcceptButton = Me.btnGoToUser
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(693, 357)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCardDetailsUSB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblUser As Label
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents lblCardID As Label
    Friend WithEvents txtID As TextBox
    Friend WithEvents txtSiteCode As TextBox
    Friend WithEvents lblSiteCode As Label
    Friend WithEvents txtUserCode As TextBox
    Friend WithEvents lblUserCode As Label
    Friend WithEvents txtUserCode_Wiegand26 As TextBox
    Friend WithEvents txtSiteCode_Wiegand26 As TextBox
    Friend WithEvents txtID_Wiegand26 As TextBox
    Friend WithEvents lblCardType As Label
    Friend WithEvents txtCardType As TextBox
    Friend WithEvents btnGoToUser As Button
    Friend WithEvents chbFinger1 As CheckBox
    Friend WithEvents chbFinger2 As CheckBox
    Friend WithEvents btnFormat As Button
    Friend WithEvents btnReadCard As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents lblDesktopCardType As Label
    Friend WithEvents ComboCardType As ComboBox
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents lblWiegand34 As Label
    Friend WithEvents lblWiegand26 As Label
    Friend WithEvents lblFingersOnCard As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
