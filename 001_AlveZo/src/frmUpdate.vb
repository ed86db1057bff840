''' <summary>
''' Shows a form that fetches update text, compares its version with the running application's
''' version, and lists the release history found in it. The constructor fills captions from
''' resources, and loading the form runs the same check as the check button.
''' </summary>
Public Class frmUpdate

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        Me.Text = My.Resources.ChecksoftwareUpdate
        CheckBoxAutoCheck.Text = My.Resources.AutoCheck
        LabelDays.Text = My.Resources.frmTAReport_rb2_Text
        LabelLastUpdate.Text = My.Resources.LastUpdateDate
        btnCheck.Text = My.Resources.ChecksoftwareUpdate
        ButtonOpenDownloadFolder.Text = My.Resources.Download
        btnClose.Text = My.Resources.frmCardDetailsUSB_btnClose_Text
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        Me.Cursor = Cursors.WaitCursor
        Me.TextBoxUpdteDetails.Clear()
        Try
            Dim updatedetails As String = modCheckForSoftwareUpdate.DownloadUpdateFileAsync()
            If updatedetails = vbNullString Then
                TextBoxUpdteDetails.Text = My.Resources.FailToGetUpdate
            Else
                Dim parts() As String = Split(updatedetails, vbLf)
                
                Dim currentVersion As System.Version = My.Application.Info.Version
                ' The version is the line after the "<Version>" line; if that marker is missing,
                ' FindIndex gives -1, so the first line is parsed instead.
                Dim onlineVersion As Version = New System.Version(parts(Array.FindIndex(parts, Function(s) s = "<Version>") + 1))
                ' When a newer version exists, only a message box reports it, and the text box
                ' gets just the blank lines and history.
                If currentVersion < onlineVersion Then
                    MsgBox(My.Resources.NewVersionAvailable.ToUpper)
                Else
                    TextBoxUpdteDetails.Text = My.Resources.NoUpdateAvailable.ToUpper()
                End If
                Me.TextBoxUpdteDetails.Text &= vbNewLine & vbNewLine
                ' Only lines strictly between the markers are copied: for
                ' {"<History>","a","b","<History end>"}, Start is 1 and EndPoint is 2, giving a
                ' and b.
                Dim Start As Integer = Array.FindIndex(parts, Function(s) s = "<History>") + 1
                Dim EndPoint As Integer = Array.FindIndex(parts, Function(s) s = "<History end>") - 1
                For i As Integer = Start To EndPoint Step 1
                    Me.TextBoxUpdteDetails.Text &= parts(i) & vbNewLine
                Next
            End If
        Catch ex As Exception
            ' Any failure while parsing replaces the whole text with the error message.
            TextBoxUpdteDetails.Text = My.Resources.UpdateError
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ButtonOpenDownloadFolder_Click(sender As Object, e As EventArgs) Handles ButtonOpenDownloadFolder.Click
        Try
            Process.Start(OEM.DownloadFolder)
        Catch
        End Try
    End Sub

    Private Sub frmUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The handler ignores its arguments, so passing Nothing is enough to run the check on
        ' load.
        btnCheck_Click(Nothing, Nothing)
    End Sub
End Class
