''' <summary>
''' Where is a user (the main toolbar's Find User): the users whose name holds the typed text, with
''' the site and area of their last passage and its time (Users.LastArea, Users.EventTime).
''' </summary>
Public Class frmFindUser

    Public Sub New()
        InitializeComponent()
        ' The window title reuses the Find button's resource text.
        Me.Text = My.Resources.frmFindUser_btnFind_Text
        btnFind.Text = My.Resources.frmFindUser_btnFind_Text
        UserName.HeaderText = My.Resources.frmFindUser_UserName_HeaderText
        Site1.HeaderText = My.Resources.frmFindUser_Site1_HeaderText
        Area.HeaderText = My.Resources.frmFindUser_Area_HeaderText
        Time.HeaderText = My.Resources.frmFindUser_Time_HeaderText
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Try
            ' Each search rebuilds the grid from scratch, so earlier results never mix with new
            ' ones.
            dgvFind.Rows.Clear()
            Dim strText As String = txtFind.Text.Trim
            For Each drUser As DataRow In gdtUsers.Rows
                ' Reading a field of a deleted row throws, so such rows are skipped before any
                ' field is touched.
                If drUser.RowState = DataRowState.Deleted Then Continue For
                Dim intFCard As Integer = CInt(drUser("FCard"))
                ' Only users whose FCard is 0 or 86 are listed.
                If intFCard <> 0 AndAlso intFCard <> 86 Then Continue For
                ' The match is a case-insensitive substring test; an empty or all-space box
                ' matches every name, because IndexOf of an empty string returns 0.
                If drUser("Name").ToString.IndexOf(strText, StringComparison.CurrentCultureIgnoreCase) < 0 Then Continue For

                Dim strSite As String = ""
                Dim strArea As String = ""
                ' Rows.Find needs gdtAreas to have a primary key. A null or unknown LastArea
                ' leaves both site and area blank.
                Dim drArea As DataRow = If(IsDBNull(drUser("LastArea")), Nothing, gdtAreas.Rows.Find(CInt(drUser("LastArea"))))
                If drArea IsNot Nothing Then
                    strArea = drArea("Name").ToString
                    Dim drSite As DataRow = gdtSites.Rows.Find(CInt(drArea("Site")))
                    If drSite IsNot Nothing Then strSite = drSite("Name").ToString
                End If
                Dim strTime As String = If(IsDBNull(drUser("EventTime")), "", fnEventTimeText(drUser("EventTime")))
                dgvFind.Rows.Add(drUser("Name").ToString, strSite, strArea, strTime)
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' EventTime is kept as an OLE date number (or a date).
    ''' </summary>
    Private Function fnEventTimeText(ByVal objTime As Object) As String
        ' A Date is formatted with the current culture's general pattern. Any other value is
        ' parsed as an OLE date number, whose fraction is the time of day, so 0.5 is noon. Zero,
        ' negative or unparsable values give an empty string.
        If TypeOf objTime Is Date Then Return CDate(objTime).ToString("G")
        Dim dblTime As Double
        If Double.TryParse(objTime.ToString, dblTime) AndAlso dblTime > 0 Then Return Date.FromOADate(dblTime).ToString("G")
        Return ""
    End Function

    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        ' Enter runs the same search as the button.
        If e.KeyCode = Keys.Enter Then btnFind_Click(btnFind, EventArgs.Empty)
    End Sub

End Class
