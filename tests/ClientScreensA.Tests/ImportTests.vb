Imports System.IO
Imports Xunit
Imports AlveZo
Imports NPOI.HSSF.UserModel

''' <summary>
''' Import through frmImport as the main window opens it (the file path set, the form shown): a
''' workbook made from the install's template.xls is checked and imported; the server stores the
''' users (115/1 per row, each answered before the next).
''' </summary>
<Collection("ScreensA")>
Public Class ImportTests

    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    ''' <summary>
    ''' Three users with a job title, Import clicked as a user's click arrives: queued while the
    ''' events timer runs, which Mono runs first, so the click is taken inside its tick. Every user is
    ''' answered at once (not after the 30 s wait) and its row turns Added.
    ''' </summary>
    <Fact>
    Public Sub Import_ClickQueuedWhileEventsTimerRuns()
        Dim frm As frmImport = fnCheckedImport("import3.xls", Function(intRow, strColumn)
                                                                  Select Case strColumn
                                                                      Case "User" : Return "Queued " & intRow
                                                                      Case "ID" : Return (8810 + intRow).ToString
                                                                      Case "Job Title" : Return "Welder"
                                                                  End Select
                                                                  Return Nothing
                                                              End Function, 3, Function(f) f.chbDetail2)
        Try
            Dim fnActions = Function() String.Join(";", frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(AlveZo.My.Resources.Action).Value?.ToString))
            Assert.Equal("Add;Add;Add", fnActions())
            ' Queued, as a user's click is, and taken at the next pump, when the 1 ms events timer is due
            ' (20 ms on; no event shows it: without them the click comes first and the test cannot fail).
            frm.BeginInvoke(New MethodInvoker(AddressOf frm.btnImport.PerformClick))
            Threading.Thread.Sleep(20)
            Assert.True(ScreensAFixture.fnWait(Function() fnActions() = "Added;Added;Added", 20), fnActions() & fx.fnDiag())
            Assert.Equal(3L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name LIKE 'Queued %' AND Detail2 = 'Welder' AND ID BETWEEN 8811 AND 8813")))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Free mode (no key) keeps workgroups out as the users screen does: the Workgroup box and default
    ''' are not offered.
    ''' </summary>
    <Fact>
    Public Sub Import_FreeModeOffersNoWorkgroup()
        Dim blnOffered As Boolean = True
        Dim frm As frmImport = fnCheckedImport("importwg.xls", Function(intRow, strColumn)
                                                                   Select Case strColumn
                                                                       Case "User" : Return "Grouped " & intRow
                                                                       Case "ID" : Return (8820 + intRow).ToString
                                                                   End Select
                                                                   Return Nothing
                                                               End Function, 3, Function(f)
                                                                                    blnOffered = f.chbWorkgroup.Enabled OrElse f.cbWorkgroup.Enabled
                                                                                    Return f.chbDetail1
                                                                                End Function)
        Try
            Assert.False(blnOffered)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Two new users with the same site and user code: the second is refused as the first's
    ''' duplicate in the workbook.
    ''' </summary>
    <Fact>
    Public Sub Import_SameSiteAndUserCodeRefused()
        Dim frm As frmImport = fnCheckedImport("importsc.xls", Function(intRow, strColumn)
                                                                   Select Case strColumn
                                                                       Case "User" : Return "Coded " & intRow
                                                                       Case "Site Code" : Return "12"
                                                                       Case "User Code" : Return "345"
                                                                   End Select
                                                                   Return Nothing
                                                               End Function, 2, Function(f)
                                                                                    f.chbID.Checked = False
                                                                                    Return f.chbSiteUserCode
                                                                                End Function)
        Try
            Dim arrActions = frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(AlveZo.My.Resources.Action).Value?.ToString).ToArray
            Assert.Equal(AlveZo.My.Resources.importAction_ADD, arrActions(0))
            Assert.StartsWith(AlveZo.My.Resources.importAction_REJECTED, arrActions(1))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' frmImport shown for strName beside the server, made from the install's template.xls (rows 1 to
    ''' intRows, each cell the value fnCell gives for its row and column header, Nothing leaves it
    ''' empty), with User, ID and the fnDetail box ticked and the data checked.
    ''' </summary>
    Private Function fnCheckedImport(ByVal strName As String, ByVal fnCell As Func(Of Integer, String, String), ByVal intRows As Integer, ByVal fnDetail As Func(Of frmImport, CheckBox)) As frmImport
        Dim strFile As String = Path.Combine(fx.strServerFolder, strName)
        Dim wb As HSSFWorkbook
        Using fs As New FileStream(Path.Combine(fx.strServerFolder, "template.xls"), FileMode.Open, FileAccess.Read)
            wb = New HSSFWorkbook(fs)
        End Using
        Dim sheet = wb.GetSheetAt(0)
        Dim header = sheet.GetRow(0)
        For intRow As Integer = 1 To intRows
            Dim row = sheet.CreateRow(intRow)
            For i As Integer = 0 To header.LastCellNum - 1
                Dim strValue As String = fnCell(intRow, header.GetCell(i).StringCellValue)
                If strValue IsNot Nothing Then row.CreateCell(i).SetCellValue(strValue)
            Next
        Next
        Using fs As New FileStream(strFile, FileMode.Create)
            wb.Write(fs)
        End Using

        Dim frm As frmImport = AlveZo.My.MyProject.Forms.frmImport
        frm.strFilePath = strFile
        frm.Show()
        Assert.True(ScreensAFixture.fnWait(Function() frm.Visible, 20))
        frm.chbName.Checked = True
        frm.chbID.Checked = True
        fnDetail(frm).Checked = True
        frm.btnCheckData.PerformClick()
        Return frm
    End Function

End Class
