''' <summary>
''' Embeds one reader child form at a time in PanelMain, picked from a left-hand menu with two
''' sub-panels. The constructor localises captions and reads the COM port from the owning frmUsers,
''' and every child form is then built with that port. Load opens the ReaderConfiguration child
''' first. Each button compares PanelMain.Tag with the child's name, so the active form is never
''' rebuilt. OpenChildForm keeps the loadedForm reference and that Tag up to date, and it also sets
''' the button highlight colours.
''' </summary>
Public Class DeskReaderGen2

#Region "Constants"
    ''' <summary>
    ''' Back colour of the button whose child form is showing.
    ''' </summary>
    Friend contentbackcolor As Color = Color.FromArgb(0, 86, 184)
    ''' <summary>
    ''' Back colour given to every other menu button on each switch.
    ''' </summary>
    Friend mainbackcolor As Color = Color.FromArgb(0, 50, 107)
#End Region

#Region "Global Vars"
    Dim MyForm As frmUsers
#End Region

#Region "Form Events"
    Public Sub New(_MyForm As frmUsers)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MyForm = _MyForm
        ' The title comes from the gdtDesktopRType row with this primary key, so that row must
        ' exist: Find returns Nothing otherwise and indexing it throws.
        Me.Text = $"{gdtDesktopRType.Rows.Find(stDesktopReaderTypes.PROX_USB_XS)("Name")}"
        Me.btnConfiguration.Text = My.Resources.DeviceConfiguration
        Me.ButtonGeneralSettings.Text = My.Resources.frmDoor_tabBasic_Text
        Me.btnCommands.Text = My.Resources.Commands
        Me.btnFirmwareUpdate.Text = My.Resources.ResourceManager.GetString("DeskReaderGen2_btnFirmwareUpdate_Text")
        Me.btnGetInfo.Text = My.Resources.ResourceManager.GetString("DeskReaderGen2_btnGetInfo_Text")

        Me.lblSerialPort.Text = My.Resources.frmPortal_Label4_Text
        ' The port is read only here, so a later change on MyForm reaches only children created
        ' after it, since they read MyForm again.
        Me.lblComPort.Text = MyForm.PROXUSBXS_COMPORT

    End Sub
    Private Sub DeskReaderGen2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ToString is called on PanelMain.Tag here, so the Tag must hold a value before this first
        ' call.
        Call ButtonGeneralSettings_Click(Nothing, Nothing)
    End Sub

#End Region

    Private Sub btnConfiguration_Click(sender As Object, e As EventArgs) Handles btnConfiguration.Click
        If PanelConfiguration.Visible = False Then
            PanelSecureSetup.Visible = False
            PanelConfiguration.Visible = True
            Call ButtonGeneralSettings_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub ButtonGeneralSettings_Click(sender As Object, e As EventArgs) Handles ButtonGeneralSettings.Click
        ' The string must match the child form's Name, because OpenChildForm stores that name in
        ' the Tag.
        If Me.PanelMain.Tag.ToString <> "ReaderConfiguration" Then
            OpenChildForm(New ReaderConfiguration(MyForm.PROXUSBXS_COMPORT), ButtonGeneralSettings)
        End If
    End Sub

    ''' <summary>
    ''' Wired to btnCommands: it shows the commands sub-panel and opens firmware update as its
    ''' default child.
    ''' </summary>
    Private Sub btnSecureSetup_Click(sender As Object, e As EventArgs) Handles btnCommands.Click
        If PanelSecureSetup.Visible = False Then
            PanelConfiguration.Visible = False
            PanelSecureSetup.Visible = True
            Call btnFirmwareUpdate_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnFirmwareUpdate_Click(sender As Object, e As EventArgs) Handles btnFirmwareUpdate.Click
        If Me.PanelMain.Tag.ToString <> "FirmwareUpdate" Then
            OpenChildForm(New FirmwareUpdate(MyForm.PROXUSBXS_COMPORT), btnFirmwareUpdate)
        End If
    End Sub

    Private Sub btnGetInfo_Click(sender As Object, e As EventArgs) Handles btnGetInfo.Click
        If Me.PanelMain.Tag.ToString <> "ReaderInfo" Then
            OpenChildForm(New ReaderInfo(MyForm.PROXUSBXS_COMPORT), btnGetInfo)
        End If
    End Sub

    Private loadedForm As Form = Nothing
    Private Sub OpenChildForm(childForm As Form, buttonx As Button)
        ' The previous child is closed before it is replaced, so PanelMain never holds two live
        ' children.
        If loadedForm IsNot Nothing Then loadedForm.Close()

        loadedForm = childForm

        ' WinForms rejects adding a top-level Form to a control collection.
        childForm.TopLevel = False
        childForm.Dock = DockStyle.Fill
        subLabelsOpaqueText(childForm)

        Me.PanelMain.Controls.Add(childForm)
        ' The click handlers read this value to skip reopening the form already shown.
        Me.PanelMain.Tag = childForm.Name
        childForm.BringToFront()
        childForm.Show()

        ' Only buttons nested one level down inside panels of PanelLeftMenu get reset.
        For Each panel In Me.PanelLeftMenu.Controls.OfType(Of Panel)()
            For Each btn In panel.Controls.OfType(Of Button)()
                btn.BackColor = mainbackcolor
            Next
        Next

        buttonx.BackColor = contentbackcolor
    End Sub

End Class
