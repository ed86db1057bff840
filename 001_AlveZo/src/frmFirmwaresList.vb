' Dialog that lists the firmware versions found for a given product code and file extension, with
' the last listed entry preselected.
Imports System.IO

Public Class frmFirmwaresList

    Sub New(pcode As Integer, extension As String)
        ' This call is required by the designer.
        InitializeComponent()
        Try
            Me.Text = My.Resources.UpdateFirmware
            Dim productFolder = My.Application.Info.DirectoryPath & "\" & "Products" & "\" & pcode & "\"
            ' A missing product folder yields an empty list instead of an exception.
            Dim firmwares As String() = If(Directory.Exists(productFolder), Directory.GetFiles(productFolder, "p" & pcode & "_" & "v" & "*" & "." & extension, SearchOption.TopDirectoryOnly), New String() {})
            For Each item In firmwares
                ' Strips the p{pcode}_v prefix from the file name and removes the extension
                ' case-insensitively: p263_v1.4.XHA with extension xha gives 1.4.
                listFirmwares.Items.Add(Replace(Path.GetFileName(item).Substring(("p" & pcode & "_" & "v").Length), "." & extension, "", Compare:=CompareMethod.Text))
            Next
            btnSave.Text = My.Resources.Open
            ' Open is enabled only when at least one version was found.
            btnSave.Enabled = listFirmwares.Items.Count > 0
            btnExit.Text = My.Resources.frmFirmwareUpdate_btnCancel_Text
            ' With an empty list this sets -1, which leaves nothing selected.
            listFirmwares.SelectedIndex = listFirmwares.Items.Count - 1
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & ", " & "Exception: ," + ex.Message)
        End Try
    End Sub
End Class
