<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReadersMemory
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
        Me.components = New System.ComponentModel.Container()
        Me.dgvReaders = New System.Windows.Forms.DataGridView()
        Me.Portal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Controller = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Reader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enrolled = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.lblTimeOut = New System.Windows.Forms.Label()
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgvReaders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvReaders
        '
        Me.dgvReaders.AllowUserToAddRows = False
        Me.dgvReaders.AllowUserToDeleteRows = False
        Me.dgvReaders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvReaders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvReaders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Portal, Me.Controller, Me.Reader, Me.Enrolled})
        Me.dgvReaders.Location = New System.Drawing.Point(12, 12)
        Me.dgvReaders.Name = "dgvReaders"
        Me.dgvReaders.ReadOnly = True
        Me.dgvReaders.RowHeadersVisible = False
        Me.dgvReaders.Size = New System.Drawing.Size(560, 300)
        Me.dgvReaders.TabIndex = 0
        '
        'Portal
        '
        Me.Portal.HeaderText = "Portal"
        Me.Portal.Name = "Portal"
        Me.Portal.ReadOnly = True
        '
        'Controller
        '
        Me.Controller.HeaderText = "Controller"
        Me.Controller.Name = "Controller"
        Me.Controller.ReadOnly = True
        '
        'Reader
        '
        Me.Reader.HeaderText = "Reader"
        Me.Reader.Name = "Reader"
        Me.Reader.ReadOnly = True
        '
        'Enrolled
        '
        Me.Enrolled.HeaderText = "Enrolled"
        Me.Enrolled.Name = "Enrolled"
        Me.Enrolled.ReadOnly = True
        '
        'btnRead
        '
        Me.btnRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRead.Location = New System.Drawing.Point(472, 322)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(100, 27)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'lblTimeOut
        '
        Me.lblTimeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTimeOut.AutoSize = True
        Me.lblTimeOut.Location = New System.Drawing.Point(12, 328)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.Size = New System.Drawing.Size(0, 13)
        Me.lblTimeOut.TabIndex = 2
        Me.lblTimeOut.Visible = False
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1000
        '
        'frmReadersMemory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.lblTimeOut)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.dgvReaders)
        Me.Name = "frmReadersMemory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Readers memory"
        CType(Me.dgvReaders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvReaders As System.Windows.Forms.DataGridView
    Friend WithEvents Portal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Controller As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Reader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Enrolled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents lblTimeOut As System.Windows.Forms.Label
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
End Class
