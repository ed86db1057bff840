''' <summary>
''' Dialog that collects card encryption settings: whether to use the default or a custom master
''' key, the application ID, the application key and a file ID. The constructor loads localized
''' captions and fills the file ID list. The Generate buttons fill the ID and key boxes from a new
''' GUID, and the help labels show message boxes built from resource strings. Save checks the fields
''' in a fixed order and sets DialogResult to OK only when every check passes; otherwise it shows
''' the first problem found and leaves the form open.
''' </summary>
Public Class frmEncryption

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = My.Resources.EncryptionParameters
        Me.lblEncryptionParametersTitle.Text = My.Resources.EncryptionParameters
        Me.lblDesfireMasterKey.Text = My.Resources.DesfireMasterKey
        Me.rbDefaultMasterKey.Text = My.Resources.DefaultMasterKey
        Me.rbCustomMasterKey.Text = My.Resources.CustomMasterKey
        Me.lblCustomMasterKey.Text = My.Resources.CustomMasterKey
        Me.lblApplicationID.Text = My.Resources.ApplicationID
        Me.btnRandomAID.Text = My.Resources.Generate
        Me.lblApplicationKey.Text = My.Resources.ApplicationKey
        Me.btnRandomAppKey.Text = My.Resources.Generate
        Me.lblFileID.Text = My.Resources.FileID
        Me.btnSave.Text = My.Resources.Save
        Me.btnCancel.Text = My.Resources.frmLogin_btnCancel_Text

        ' Each item's index equals its value, 0 to 31, so SelectedIndex 1 makes file ID 1 the
        ' initial choice.
        For i = 0 To 31
            comboFileID.Items.Add(i)
        Next
        comboFileID.SelectedIndex = 1
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs)

        ' Setting Handled to True drops the typed character, so the box keeps only keys that
        ' fnCheckNameBoxKeypress returns False for.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub lblHelpDesfireMasterKey_Click(sender As Object, e As EventArgs) Handles lblHelpDesfireMasterKey.Click
        MessageBox.Show(My.Resources.HelpMasterKey1 & vbCrLf _
                        & vbCrLf & My.Resources.HelpMasterKey2 & vbCrLf _
                        & vbCrLf & My.Resources.HelpMasterKey3, lblDesfireMasterKey.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub rbCustomMasterKey_CheckedChanged(sender As Object, e As EventArgs) Handles rbCustomMasterKey.CheckedChanged
        ' The custom key box can be edited only while the custom option is selected; choosing the
        ' default key disables it again.
        txtCustomMasterKey.Enabled = rbCustomMasterKey.Checked

    End Sub

    Private Sub lblHelpCustomMasterKey_Click(sender As Object, e As EventArgs) Handles lblHelpCustomMasterKey.Click
        MessageBox.Show(My.Resources.HelpCustomKey1 & vbCrLf _
                        & vbCrLf & My.Resources.HelpCustomKey2 & vbCrLf _
                        & vbCrLf & My.Resources.HelpCustomKey3, lblCustomMasterKey.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub btnRandomAID_Click(sender As Object, e As EventArgs) Handles btnRandomAID.Click
        Dim g As Guid = Guid.NewGuid
        ' A GUID string starts with 8 hex digits, and Mid counts from 1, so this takes 6 hex
        ' characters such as "3f2a9c". Save still checks that the value is not zero.
        txtApplicationID.Text = Mid(g.ToString, 1, 6)
    End Sub

    Private Sub lblHelpAppID_Click(sender As Object, e As EventArgs) Handles lblHelpAppID.Click
        MessageBox.Show(My.Resources.HelpApplicationID1 & vbCrLf _
                        & vbCrLf & My.Resources.HelpApplicationID2 & vbCrLf _
                        & vbCrLf & My.Resources.HelpApplicationID3, lblApplicationID.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    Private Sub lblHelpFileID_Click(sender As Object, e As EventArgs) Handles lblHelpFileID.Click
        MessageBox.Show(My.Resources.HelpFileID & vbCrLf _
                        & vbCrLf & My.Resources.HelpApplicationID3, lblFileID.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub


    Private Sub txtRandomAppKey_Click(sender As Object, e As EventArgs) Handles btnRandomAppKey.Click
        Dim g As Guid = Guid.NewGuid
        ' Removing the four hyphens from a GUID string leaves exactly 32 hex characters, which
        ' matches the 32-character length that Save requires.
        txtApplicationKey.Text = Replace(g.ToString, "-", "")
    End Sub

    Private Sub lblAppKeyHelp_Click(sender As Object, e As EventArgs) Handles lblAppKeyHelp.Click
        MessageBox.Show(My.Resources.HelpApplicationKey1 & vbCrLf _
                        & vbCrLf & My.Resources.HelpApplicationKey2, lblApplicationKey.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Only the first failing check is reported. The custom key is checked by length alone, and
        ' only when the custom option is selected.
        If rbCustomMasterKey.Checked AndAlso txtCustomMasterKey.TextLength <> 32 Then
            MessageBox.Show(My.Resources.CustomKeyWrong, My.Resources.ChangeEncryption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf txtApplicationID.TextLength = 0 Then
            MessageBox.Show(My.Resources.ApplicationIDEmpty, My.Resources.ChangeEncryption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf IsZeroOrNotHex(txtApplicationID.Text) Then
            MessageBox.Show(My.Resources.ApplicationID0, My.Resources.ChangeEncryption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf txtApplicationKey.TextLength <> 32 Then
            MessageBox.Show(My.Resources.ApplicationKeyShort, My.Resources.ChangeEncryption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.DialogResult = DialogResult.OK
        End If


    End Sub

    ''' <summary>
    ''' Returns True when the text parses as hex to zero or is not hex at all. For example, "000"
    ''' gives 0 and returns True, "1A2B3C" gives 1715004 and returns False, and "xyz" raises
    ''' FormatException and returns True.
    ''' </summary>
    Private Function IsZeroOrNotHex(text As String) As Boolean
        Try
            Return Convert.ToInt32(text, 16) = 0
        Catch ex As FormatException
            Return True
        End Try
    End Function
End Class
