<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebReport))
        Me.lblID = New System.Windows.Forms.Label()
        Me.chkRunning = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.cboxUrl = New System.Windows.Forms.ComboBox()
        Me.btnCopyUrl = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblID
        '
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.BackColor = System.Drawing.SystemColors.Control
        Me.lblID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID.Name = "lblID"
        '
        'chkRunning
        '
        resources.ApplyResources(Me.chkRunning, "chkRunning")
        Me.chkRunning.BackColor = System.Drawing.SystemColors.Control
        Me.chkRunning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRunning.Name = "chkRunning"
        Me.chkRunning.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'btnRegister
        '
        Me.btnRegister.BackColor = System.Drawing.SystemColors.Control
        Me.btnRegister.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRegister.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRegister.FlatAppearance.BorderSize = 0
        Me.btnRegister.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnRegister.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnRegister.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.btnRegister, "btnRegister")
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'txtPort
        '
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTest, "btnTest")
        Me.btnTest.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTest.FlatAppearance.BorderSize = 0
        Me.btnTest.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnTest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTest.Image = My.Resources.WebCheck
        Me.btnTest.Name = "btnTest"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'cboxUrl
        '
        Me.cboxUrl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxUrl.FormattingEnabled = True
        resources.ApplyResources(Me.cboxUrl, "cboxUrl")
        Me.cboxUrl.Name = "cboxUrl"
        '
        'btnCopyUrl
        '
        resources.ApplyResources(Me.btnCopyUrl, "btnCopyUrl")
        Me.btnCopyUrl.Name = "btnCopyUrl"
        Me.btnCopyUrl.UseVisualStyleBackColor = True
        '
        'frmWebReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnCopyUrl)
        Me.Controls.Add(Me.cboxUrl)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.chkRunning)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.Label3)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebReport"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents chkRunning As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents cboxUrl As System.Windows.Forms.ComboBox
    Friend WithEvents btnCopyUrl As System.Windows.Forms.Button

End Class
