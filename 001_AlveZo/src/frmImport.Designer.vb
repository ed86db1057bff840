<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbSelection As System.Windows.Forms.GroupBox
    Friend WithEvents chbDetail17 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail16 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail4 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail5 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail6 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail7 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail8 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail9 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail10 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail11 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail12 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail13 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail14 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail15 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail3 As System.Windows.Forms.CheckBox
    Friend WithEvents chbStart As System.Windows.Forms.CheckBox
    Friend WithEvents chbStop As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail1 As System.Windows.Forms.CheckBox
    Friend WithEvents chbDetail2 As System.Windows.Forms.CheckBox
    Friend WithEvents chbName As System.Windows.Forms.CheckBox
    Friend WithEvents chbID As System.Windows.Forms.CheckBox
    Friend WithEvents chbKey_Code As System.Windows.Forms.CheckBox
    Friend WithEvents chbDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chbAccessLevel As System.Windows.Forms.CheckBox
    Friend WithEvents chbWorkgroup As System.Windows.Forms.CheckBox
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDepartments As System.Windows.Forms.DataGridView
    Friend WithEvents dgvWorkgroups As System.Windows.Forms.DataGridView
    Friend WithEvents dgvAccessLevels As System.Windows.Forms.DataGridView
    Friend WithEvents btnCheckData As System.Windows.Forms.Button
    Friend WithEvents chbSiteUserCode As System.Windows.Forms.CheckBox
    Friend WithEvents chbUserCode As System.Windows.Forms.CheckBox
    Friend WithEvents chbFingers As System.Windows.Forms.CheckBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents pbUsers As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents tabImport As System.Windows.Forms.TabControl
    Friend WithEvents tabSelection As System.Windows.Forms.TabPage
    Friend WithEvents tabDefaults As System.Windows.Forms.TabPage
    Friend WithEvents lblDefaultsDescription As System.Windows.Forms.Label
    Friend WithEvents cbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents chbAutoAssignID As System.Windows.Forms.CheckBox
    Friend WithEvents cbAccessLevel As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccessLevel As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidUntil As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidFrom As System.Windows.Forms.Label
    Friend WithEvents cbWorkgroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblWorkgroup As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents gbDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents gbAutoID As System.Windows.Forms.GroupBox
    Friend WithEvents txtAutoID As System.Windows.Forms.TextBox
    Friend WithEvents lblStartFrom As System.Windows.Forms.Label
    Friend WithEvents chbID_type As System.Windows.Forms.CheckBox
    Friend WithEvents chbID_type1 As System.Windows.Forms.CheckBox
    Friend WithEvents chbID_type2 As System.Windows.Forms.CheckBox
    Friend WithEvents chbID_type3 As System.Windows.Forms.CheckBox
    Friend WithEvents chbID1 As System.Windows.Forms.CheckBox
    Friend WithEvents chbID2 As System.Windows.Forms.CheckBox
    Friend WithEvents chbID3 As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
