' Dialog that turns a typed plate number into a numeric ID, recomputed on every text change from
' the SHA-1 hash of the text's ASCII bytes, and closed with an OK or Cancel dialog result.
Imports System.Security.Cryptography

Public Class frmConvertLicensePlate
    Private sha1Obj As New SHA1CryptoServiceProvider
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Resources.LicensePlateConverter
        Me.lblEnterPlate.Text = My.Resources.EnterPlateNumber
        Me.lblIDText.Text = My.Resources.ConvertedID
        Me.btnOK.Text = My.Resources.OK
        Me.btnCancel.Text = My.Resources.frmLogin_btnCancel_Text

    End Sub

    Private Sub txtPlate_TextChanged(sender As Object, e As EventArgs) Handles txtPlate.TextChanged

        Dim hash() As Byte = sha1Obj.ComputeHash(System.Text.Encoding.ASCII.GetBytes(txtPlate.Text))

        ' The last three digest bytes are read big-endian: ending bytes 0x01, 0x02, 0x03 give
        ' 66051, so the ID always lies between 0 and 16777215.
        Me.lblID.Text = (CUInt(hash(hash.Length - 1)) + (CUInt(hash(hash.Length - 2)) << 8) + (CUInt(hash(hash.Length - 3)) << 16)).ToString()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
