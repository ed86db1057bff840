Imports System.IO
Imports Xunit
Imports AlveZo
Imports NPOI.HSSF.UserModel

''' <summary>
''' C25 through frmImport as the main window opens it (the file path set, the form shown): a
''' workbook made from the install's template.xls is checked and imported; the server stores the
''' users (115/1 per row, each answered before the next).
''' </summary>
<Collection("ScreensA")>
Public Class ImportTests

    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    <Fact>
    Public Sub Import_UsersFromExcel()
        Dim strFile As String = Path.Combine(fx.strServerFolder, "import.xls")
        Dim wb As HSSFWorkbook
        Using fs As New FileStream(Path.Combine(fx.strServerFolder, "template.xls"), FileMode.Open, FileAccess.Read)
            wb = New HSSFWorkbook(fs)
        End Using
        Dim sheet = wb.GetSheetAt(0)
        Dim header = sheet.GetRow(0)
        Dim row = sheet.CreateRow(1)
        For i As Integer = 0 To header.LastCellNum - 1
            Select Case header.GetCell(i).StringCellValue
                Case "User" : row.CreateCell(i).SetCellValue("Imported One")
                Case "ID" : row.CreateCell(i).SetCellValue("8801")
                Case "Job Title" : row.CreateCell(i).SetCellValue("Welder")
            End Select
        Next
        Using fs As New FileStream(strFile, FileMode.Create)
            wb.Write(fs)
        End Using

        Dim frm As frmImport = AlveZo.My.MyProject.Forms.frmImport
        frm.strFilePath = strFile
        frm.Show()
        Try
            Assert.True(ScreensAFixture.fnWait(Function() frm.Visible, 20))
            frm.chbName.Checked = True
            frm.chbID.Checked = True
            frm.chbDetail2.Checked = True
            frm.btnCheckData.PerformClick()
            Assert.True(frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Any(Function(r) r.Cells("User").Value.ToString = "Imported One"), fx.fnDiag())
            Dim strState As String = $"import={frm.btnImport.Enabled} " & String.Join(";", frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value?.ToString & "=" & r.Cells(1).Value?.ToString))
            frm.btnImport.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() gdtUsers.Select("Name = 'Imported One'").Length = 1, 30), strState & fx.fnDiag())
            Assert.Equal("Welder", fx.fnStored("SELECT Detail2 FROM Users WHERE Name = 'Imported One'"))
            Assert.Equal(8801L, CLng(fx.fnStored("SELECT ID FROM Users WHERE Name = 'Imported One'")))
        Finally
            frm.Close()
        End Try
    End Sub

End Class
