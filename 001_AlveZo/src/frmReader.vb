' Designer-generated half of a Windows Forms form that declares its child controls and releases
' them. The controls are five data-grid columns (a checkbox and four text columns), camera and
' four channel combo boxes, a display tab holding expiry, permanence and enable options with three
' text-and-button rows, three PIN-length radio buttons and a configuration button. Because the
' fields are declared WithEvents, event handlers elsewhere in the class can attach through Handles
' clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmReader
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer, and only
        ' when the designer created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both paths, so the form's own handle and its child controls are always freed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents EnableTZ As DataGridViewCheckBoxColumn
    Friend WithEvents Zone As DataGridViewTextBoxColumn
    Friend WithEvents TZName As DataGridViewTextBoxColumn
    Friend WithEvents Start As DataGridViewTextBoxColumn
    Friend WithEvents TEnd As DataGridViewTextBoxColumn
    Friend WithEvents lblCamera As Label
    Friend WithEvents comboCamera As ComboBox
    Friend WithEvents lblChannel1 As Label
    Friend WithEvents lblChannel4 As Label
    Friend WithEvents lblChannel3 As Label
    Friend WithEvents lblChannel2 As Label
    Friend WithEvents comboChannel1 As ComboBox
    Friend WithEvents comboChannel2 As ComboBox
    Friend WithEvents comboChannel3 As ComboBox
    Friend WithEvents comboChannel4 As ComboBox
    Friend WithEvents tabDisplay As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents txtCardNumberExpiryTime As TextBox
    Friend WithEvents checkCardNumberPermanent As CheckBox
    Friend WithEvents lblCardNumberPermanent As Label
    Friend WithEvents checkSendCardNumber As CheckBox
    Friend WithEvents lblSendCardNumber As Label
    Friend WithEvents lblEnableDisplay As Label
    Friend WithEvents CheckEventCodePermanent As CheckBox
    Friend WithEvents lblDisplayAddress As Label
    Friend WithEvents comboDisplayAddress As ComboBox
    Friend WithEvents checkEnableDisplay As CheckBox
    Friend WithEvents lblEventCodeExpiryTime As Label
    Friend WithEvents lblEventCodePermanent As Label
    Friend WithEvents txtEventCodeExpiryTime As TextBox
    Friend WithEvents lblCardNumberExpiryTime As Label
    Friend WithEvents lblDisplayText1 As Label
    Friend WithEvents lblDisplayText2 As Label
    Friend WithEvents lblDisplayText3 As Label
    Friend WithEvents btnDisplayText1 As Button
    Friend WithEvents btnDisplayText2 As Button
    Friend WithEvents btnDisplayText3 As Button
    Friend WithEvents txtDisplayText3 As TextBox
    Friend WithEvents txtDisplayText2 As TextBox
    Friend WithEvents txtDisplayText1 As TextBox
    Friend WithEvents lblPINLength As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents RadioButtonPIN0 As RadioButton
    Friend WithEvents RadioButtonPIN1 As RadioButton
    Friend WithEvents RadioButtonPINDefault As RadioButton
    Friend WithEvents btnConfigGen2Reader As Button

    ''' <summary>
    ''' Private by default in a class and starts at 0.
    ''' </summary>
    Dim X As Integer
    ''' <summary>
    ''' As ReadOnly, it can be set only here or in a constructor of this class, and otherwise stays
    ''' 0.
    ''' </summary>
    ReadOnly Y As Integer 'stores the reader number
    ''' <summary>
    ''' Starts as Nothing, so any member access before assignment throws.
    ''' </summary>
    Dim rowR As DataRow

End Class
