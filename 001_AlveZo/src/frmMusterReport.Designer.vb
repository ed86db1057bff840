<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusterReport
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
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.dgvMuster = New System.Windows.Forms.DataGridView()
        Me.colSecure = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepartment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemark = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpiryInfo = New System.Windows.Forms.Label()
        Me.lblFilterInfo = New System.Windows.Forms.Label()
        Me.lblCountText = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        CType(Me.dgvMuster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrint.Location = New System.Drawing.Point(683, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(129, 42)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblTime
        '
        Me.lblTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTime.AutoSize = True
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(4, 14)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(58, 20)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Text = "lblTime"
        '
        'dgvMuster
        '
        Me.dgvMuster.AllowUserToAddRows = False
        Me.dgvMuster.AllowUserToDeleteRows = False
        Me.dgvMuster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMuster.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSecure, Me.colName, Me.colTime, Me.colArea, Me.colDepartment, Me.colRemark})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvMuster, 2)
        Me.dgvMuster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMuster.Location = New System.Drawing.Point(4, 92)
        Me.dgvMuster.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvMuster.Name = "dgvMuster"
        Me.dgvMuster.RowHeadersVisible = False
        Me.dgvMuster.Size = New System.Drawing.Size(807, 494)
        Me.dgvMuster.TabIndex = 0
        '
        'colSecure
        '
        Me.colSecure.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colSecure.HeaderText = "Sec"
        Me.colSecure.Name = "colSecure"
        Me.colSecure.ReadOnly = True
        Me.colSecure.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSecure.Width = 57
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colName.FillWeight = 30.0!
        Me.colName.HeaderText = "Na"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colTime
        '
        Me.colTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colTime.FillWeight = 20.0!
        Me.colTime.HeaderText = "Ti"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        '
        'colArea
        '
        Me.colArea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colArea.FillWeight = 20.0!
        Me.colArea.HeaderText = "Are"
        Me.colArea.Name = "colArea"
        Me.colArea.ReadOnly = True
        '
        'colDepartment
        '
        Me.colDepartment.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDepartment.FillWeight = 20.0!
        Me.colDepartment.HeaderText = "Dep"
        Me.colDepartment.Name = "colDepartment"
        Me.colDepartment.ReadOnly = True
        '
        'colRemark
        '
        Me.colRemark.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colRemark.FillWeight = 30.0!
        Me.colRemark.HeaderText = "Rem"
        Me.colRemark.Name = "colRemark"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.55263!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.44737!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgvMuster, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTime, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblExpiryInfo, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFilterInfo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCountText, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCount, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(815, 590)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lblExpiryInfo
        '
        Me.lblExpiryInfo.AutoSize = True
        Me.lblExpiryInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryInfo.Location = New System.Drawing.Point(3, 68)
        Me.lblExpiryInfo.Name = "lblExpiryInfo"
        Me.lblExpiryInfo.Size = New System.Drawing.Size(94, 20)
        Me.lblExpiryInfo.TabIndex = 2
        Me.lblExpiryInfo.Text = "lblExpiryInfo"
        '
        'lblFilterInfo
        '
        Me.lblFilterInfo.AutoSize = True
        Me.lblFilterInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterInfo.Location = New System.Drawing.Point(3, 48)
        Me.lblFilterInfo.Name = "lblFilterInfo"
        Me.lblFilterInfo.Size = New System.Drawing.Size(87, 20)
        Me.lblFilterInfo.TabIndex = 3
        Me.lblFilterInfo.Text = "lblFilterInfo"
        '
        'lblCountText
        '
        Me.lblCountText.AutoSize = True
        Me.lblCountText.BackColor = System.Drawing.Color.White
        Me.lblCountText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCountText.Location = New System.Drawing.Point(683, 48)
        Me.lblCountText.Name = "lblCountText"
        Me.lblCountText.Size = New System.Drawing.Size(129, 20)
        Me.lblCountText.TabIndex = 4
        Me.lblCountText.Text = "lblCountText"
        Me.lblCountText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.White
        Me.lblCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCount.Location = New System.Drawing.Point(683, 68)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(129, 20)
        Me.lblCount.TabIndex = 5
        Me.lblCount.Text = "lblCount"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMusterReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 590)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMusterReport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMusterReport"
        Me.TopMost = True
        CType(Me.dgvMuster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMuster As DataGridView
    Friend WithEvents lblTime As Label
    Friend WithEvents btnPrint As Button
    Friend WithEvents colSecure As DataGridViewCheckBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colTime As DataGridViewTextBoxColumn
    Friend WithEvents colArea As DataGridViewTextBoxColumn
    Friend WithEvents colDepartment As DataGridViewTextBoxColumn
    Friend WithEvents colRemark As DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblExpiryInfo As Label
    Friend WithEvents lblFilterInfo As Label
    Friend WithEvents lblCountText As Label
    Friend WithEvents lblCount As Label
End Class
