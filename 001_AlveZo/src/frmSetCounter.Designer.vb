<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetCounter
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblController = New System.Windows.Forms.Label()
        Me.comboController = New System.Windows.Forms.ComboBox()
        Me.lblCounterValue = New System.Windows.Forms.Label()
        Me.txtCounter = New System.Windows.Forms.TextBox()
        Me.btnMax = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.btnSetCounter = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblController, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.comboController, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCounterValue, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCounter, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMax, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMin, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSetCounter, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 2, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(328, 147)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblController
        '
        Me.lblController.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblController.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblController, 3)
        Me.lblController.Location = New System.Drawing.Point(3, 5)
        Me.lblController.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblController.Name = "lblController"
        Me.lblController.Size = New System.Drawing.Size(61, 13)
        Me.lblController.TabIndex = 0
        Me.lblController.Text = "lblController"
        '
        'comboController
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.comboController, 3)
        Me.comboController.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboController.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboController.FormattingEnabled = True
        Me.comboController.Location = New System.Drawing.Point(3, 21)
        Me.comboController.Name = "comboController"
        Me.comboController.Size = New System.Drawing.Size(322, 21)
        Me.comboController.TabIndex = 1
        '
        'lblCounterValue
        '
        Me.lblCounterValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterValue.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblCounterValue, 3)
        Me.lblCounterValue.Location = New System.Drawing.Point(3, 55)
        Me.lblCounterValue.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblCounterValue.Name = "lblCounterValue"
        Me.lblCounterValue.Size = New System.Drawing.Size(81, 13)
        Me.lblCounterValue.TabIndex = 2
        Me.lblCounterValue.Text = "lblCounterValue"
        '
        'txtCounter
        '
        Me.txtCounter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCounter.Location = New System.Drawing.Point(3, 72)
        Me.txtCounter.MaxLength = 5
        Me.txtCounter.Name = "txtCounter"
        Me.txtCounter.Size = New System.Drawing.Size(57, 20)
        Me.txtCounter.TabIndex = 3
        Me.txtCounter.Text = "0"
        Me.txtCounter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnMax
        '
        Me.btnMax.AutoSize = True
        Me.btnMax.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMax.Location = New System.Drawing.Point(121, 71)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(52, 23)
        Me.btnMax.TabIndex = 5
        Me.btnMax.Text = "btnMax"
        Me.btnMax.UseVisualStyleBackColor = True
        '
        'btnMin
        '
        Me.btnMin.AutoSize = True
        Me.btnMin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMin.Location = New System.Drawing.Point(66, 71)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(49, 23)
        Me.btnMin.TabIndex = 4
        Me.btnMin.Text = "btnMin"
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'btnSetCounter
        '
        Me.btnSetCounter.AutoSize = True
        Me.btnSetCounter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnSetCounter, 2)
        Me.btnSetCounter.Location = New System.Drawing.Point(3, 100)
        Me.btnSetCounter.Name = "btnSetCounter"
        Me.btnSetCounter.Size = New System.Drawing.Size(85, 23)
        Me.btnSetCounter.TabIndex = 6
        Me.btnSetCounter.Text = "btnSetCounter"
        Me.btnSetCounter.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.AutoSize = True
        Me.btnExit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExit.Location = New System.Drawing.Point(276, 121)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(49, 23)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "btnExit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmSetCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(328, 147)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmSetCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSetCounter"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblController As Label
    Friend WithEvents comboController As ComboBox
    Friend WithEvents lblCounterValue As Label
    Friend WithEvents txtCounter As TextBox
    Friend WithEvents btnMax As Button
    Friend WithEvents btnMin As Button
    Friend WithEvents btnSetCounter As Button
    Friend WithEvents btnExit As Button
End Class
