''' <summary>
''' Collects the settings for a muster report on one site and opens that report. The constructor
''' stores the site name and number, localizes every caption, and defaults the expiry picker to the
''' current time. On Create, the date picker's day and the time picker's time of day are merged into
''' the muster moment. That moment is passed with the list filter and the optional expiry moment to
''' a new frmMusterReport, which is shown owned by frmMain before this dialog closes.
''' </summary>
Public Class frmMusterReportDialog
    Private strSiteName As String
    Private intSiteRedBr As Integer
    Public Sub New(SiteName As String, SiteRedBr As Integer)
        InitializeComponent()
        intSiteRedBr = SiteRedBr
        strSiteName = SiteName
        Me.Text = My.Resources.frmMusterReportDialog_this_Text + SiteName
        lblMusterTime.Text = My.Resources.frmMusterReportDialog_lblMusterTime_Text
        btnCreate.Text = My.Resources.frmMusterReportDialog_btnCreate_Text
        btnCancel.Text = My.Resources.frmLogin_btnCancel_Text
        gbListFilter.Text = My.Resources.SelectMusterReportListFilter

        rbListAllUsers.Text = My.Resources.AllUsers
        rbListSafeUsers.Text = My.Resources.SafeUsers
        rbListUnsafeUsers.Text = My.Resources.NotSafeUsers
        checkExpiryTime.Text = My.Resources.MusterReportExpiryTime

        dtpExpiryDate.Value = Now
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click

        Dim intListFilter As Integer
        If rbListSafeUsers.Checked Then
            intListFilter = 1
        ElseIf rbListUnsafeUsers.Checked Then
            intListFilter = 2
        End If

        Dim MusterReport As New frmMusterReport(strSiteName, intSiteRedBr, dtpDate.Value.Date.Add(dtpTime.Value.TimeOfDay), intListFilter, checkExpiryTime.Checked, dtpExpiryDate.Value.Date.Add(dtpExpiryTime.Value.TimeOfDay))
        MusterReport.Show(frmMain)
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "musterreport0.html")
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub checkExpiryTime_CheckedChanged(sender As Object, e As EventArgs) Handles checkExpiryTime.CheckedChanged
        dtpExpiryDate.Enabled = checkExpiryTime.Checked
        dtpExpiryTime.Enabled = checkExpiryTime.Checked
    End Sub
End Class
