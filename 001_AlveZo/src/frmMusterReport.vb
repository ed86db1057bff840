''' <summary>
''' Shows a muster list for one site at one incident time, marking each listed user as secure or not
''' and filtering the rows to all, secure-only or not-secure-only. The constructor stores the
''' incident settings and fills every caption. On load, the site is looked up, the list of area
''' numbers that count as muster areas is built, and then the grid is filled, because the secure
''' test needs that list. Printing copies the grid into the global gdsReport and opens frmReport
''' with the global report settings. The RowsAdded and RowsRemoved handlers keep the count label
''' equal to the grid's row count.
''' </summary>
Public Class frmMusterReport
    Private intSiteRedBr As Integer
    Private strSiteName As String
    Private dateIncident As Date
    ''' <summary>
    ''' 0 lists all users, 1 lists secure users only and 2 lists not-secure users only; any other
    ''' value sets no filter text and adds no rows.
    ''' </summary>
    Friend intListFilter As Integer
    Private blnCheckExpiryDate As Boolean
    Private dateExpiryDate As Date
    ''' <summary>
    ''' Filled once in Load and read by Contains in subRefreshTable; a number that appears twice
    ''' does not change the result.
    ''' </summary>
    Friend listMusterAreas As New List(Of Integer)


    Public Sub New(_strSiteName As String, _intSiteRedBr As Integer, _dateIncident As Date,
                   _intListFilter As Integer, _blnCheckExpiryDate As Boolean, _dateExpiryDate As Date)
        ' This call is required by the designer.
        InitializeComponent()
        intSiteRedBr = _intSiteRedBr
        strSiteName = _strSiteName
        dateIncident = _dateIncident
        intListFilter = _intListFilter
        blnCheckExpiryDate = _blnCheckExpiryDate
        dateExpiryDate = _dateExpiryDate

        lblTime.Text = My.Resources.frmMusterReport_lblTime_Text & ": " & Format(_dateIncident, "dd.MMM.yyyy - HH:mm:ss") & ", " & _strSiteName

        ' Any value other than 0, 1 or 2 leaves lblFilterInfo at its designer text.
        Select Case intListFilter
            Case 0
                lblFilterInfo.Text = My.Resources.repMusterFilterAllUsers
            Case 1
                lblFilterInfo.Text = My.Resources.repMusterReportSafeUsera
            Case 2
                lblFilterInfo.Text = My.Resources.repMusterReportNotSafeUsers
        End Select
        ' When expiry is not checked the label is hidden and emptied, so the printed filter text
        ' just ends with an empty line.
        lblExpiryInfo.Visible = blnCheckExpiryDate
        If blnCheckExpiryDate Then
            lblExpiryInfo.Text = My.Resources.repMusterReportExpiryTime & ": " & dateExpiryDate.ToString
        Else
            lblExpiryInfo.Text = ""
        End If

        Me.Text = My.Resources.frmMusterReport_this_Text & strSiteName
        btnPrint.Text = My.Resources.frmCardPrint_tsbuttonPrint_Text

        lblCountText.Text = My.Resources.repEvacuationAreaCount
        lblCount.Text = "0"

        colDepartment.HeaderText = My.Resources.repDepartment
        colArea.HeaderText = My.Resources.frmMusterReport_colArea_HeaderText
        colName.HeaderText = My.Resources.frmMusterReport_colName_HeaderText
        colRemark.HeaderText = My.Resources.frmMusterReport_colRemark_HeaderText
        colSecure.HeaderText = My.Resources.frmMusterReport_colSecure_HeaderText
        colTime.HeaderText = My.Resources.frmMusterReport_colTime_HeaderText
    End Sub

    Private Sub frmMusterReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim drSite As DataRow

        ' If the site row is not found, the form closes before the grid is filled or the shared
        ' flag is set.
        drSite = gdtSites.Rows.Find(intSiteRedBr)
        If IsNothing(drSite) Then
            Me.Close()
            Exit Sub
        End If

        Dim strMusterReaders As String
        Dim astrMusterReaders() As String
        ' An empty field is skipped; otherwise each comma-separated piece is converted with CInt
        ' into an area number.
        If drSite("MusterReaders").ToString.Length > 0 Then
            strMusterReaders = drSite("MusterReaders").ToString
            astrMusterReaders = Split(strMusterReaders, ",")
            For Each str As String In astrMusterReaders
                listMusterAreas.Add(CInt(str))
            Next
        End If

        ' Every area whose Site differs from this site is also treated as a muster area.
        For Each drArea As DataRow In gdtAreas.Rows
            If CInt(drArea("Site")) <> intSiteRedBr Then
                listMusterAreas.Add(CInt(drArea("RedBr")))
            End If
        Next

        subRefreshTable()
        gblnMusterReportsActive = True
    End Sub

    Private Sub subRefreshTable()
        Try
            Dim strAreaName As String
            Dim blnSecure As Boolean
            Dim strEventTime As String
            Dim drArea As DataRow
            Dim drDepartment As DataRow
            Dim strDepartmentName As String

            dgvMuster.Rows.Clear()

            ' Only user rows whose FCard is 0 or 86 are considered.
            For Each drUser As DataRow In gdtUsers.Select("FCard IN (0, 86)")

                ' Example: with the incident at 10:00, an event at 10:05 in an area found in
                ' listMusterAreas counts as secure. An event at 09:55 counts as secure only when
                ' expiry is checked and 09:55 is earlier than dateExpiryDate.
                If blnCheckExpiryDate Then
                    If (CDate(drUser("EventTime")) < dateExpiryDate) OrElse
                       (CDate(drUser("EventTime")) > dateIncident AndAlso listMusterAreas.Contains(CInt(drUser("LastArea"))) = True) Then
                        blnSecure = True
                    Else
                        blnSecure = False
                    End If
                Else
                    If (CDate(drUser("EventTime")) > dateIncident AndAlso listMusterAreas.Contains(CInt(drUser("LastArea"))) = True) Then
                        blnSecure = True
                    Else
                        blnSecure = False
                    End If
                End If


                ' The same blnSecure value decides whether the row is shown and fills the first
                ' cell.
                If intListFilter = 0 OrElse
                   (intListFilter = 1 AndAlso blnSecure = True) OrElse
                   (intListFilter = 2 AndAlso blnSecure = False) Then

                    drArea = gdtAreas.Rows.Find(CInt(drUser("LastArea")))

                    If IsNothing(drArea) Then
                        strAreaName = ""
                    Else
                        strAreaName = drArea("Name").ToString
                    End If

                    ' A user whose LastArea is 0 gets a blank time even though EventTime is
                    ' present.
                    If CInt(drUser("LastArea")) = 0 Then
                        strEventTime = ""
                    Else
                        strEventTime = Format(drUser("EventTime"), "yyyy.MM.dd - HH:mm:ss")
                    End If

                    drDepartment = gdtDepartments.Rows.Find(CInt(drUser("Department")))
                    If Not drDepartment Is Nothing Then
                        strDepartmentName = drDepartment("Name").ToString
                    Else
                        strDepartmentName = ""
                    End If

                    ' The values fill the cells by position, in the grid's column order.
                    dgvMuster.Rows.Add(blnSecure, drUser("Name").ToString, strEventTime, strAreaName, strDepartmentName)
                End If
            Next

            ' The finished rows are sorted by name in ascending order.
            dgvMuster.Sort(colName, System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            ' An exception stops the loop, so the grid can be left partly filled.
            MsgBox("Error in " & System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception:  ," & ex.Message)
        End Try
    End Sub

    Private Sub frmMusterReport_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' The flag stays true only while frmMain owns more than one frmMusterReport at this point.
        gblnMusterReportsActive = (frmMain.OwnedForms().OfType(Of frmMusterReport)().Count > 1)
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        ' The filter and expiry texts become the report's filter description.
        gstrRepFilter = lblFilterInfo.Text & vbNewLine & lblExpiryInfo.Text
        gdsReport = New DataSet
        gdsReport.Tables.Add("Muster")
        Dim colNew As DataColumn
        Dim rwNew As DataRow

        Dim intRow As Integer
        Try
            'Create columns
            For Each col As DataGridViewColumn In dgvMuster.Columns
                ' Each table column takes the grid column's name and is filled by index below, so
                ' both keep the same order.
                colNew = New DataColumn(col.Name)
                gdsReport.Tables("Muster").Columns.Add(colNew)
            Next

            For intRow = 0 To dgvMuster.Rows.Count - 1
                rwNew = gdsReport.Tables("Muster").Rows.Add()
                For Each col As DataGridViewColumn In dgvMuster.Columns
                    rwNew(col.Index) = dgvMuster.Rows(intRow).Cells.Item(col.Index).Value
                Next col
            Next
        Catch ex As Exception
            MessageBox.Show("Error Converting from DataGridView" & If(ex.InnerException, ex).ToString(), "Error Converting from DataGridView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' frmReport reads these globals for the report file, its title and its data.
        gstrReport = "crMuster.rpt"
        gstrReportTitle = My.Resources.frmMusterReport_this_Text & strSiteName & vbNewLine & lblTime.Text

        Dim frm As New frmReport
        frm.Show(frmMain)
        ' After Show the global is cleared, so any later read of gdsReport gets Nothing.
        gdsReport = Nothing

    End Sub

    Private Sub dgvMuster_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvMuster.RowsRemoved
        ' The count label follows every removal, including the Rows.Clear in subRefreshTable.
        lblCount.Text = dgvMuster.RowCount.ToString
    End Sub

    Private Sub dgvMuster_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvMuster.RowsAdded
        lblCount.Text = dgvMuster.RowCount.ToString
    End Sub
End Class
