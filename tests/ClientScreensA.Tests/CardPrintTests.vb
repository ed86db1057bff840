Imports System.IO
Imports System.Drawing.Printing
Imports Xunit
Imports AlveZo

''' <summary>
''' A layout saved by the Card designer (its own save) in Card designs\ is listed by frmCardPrint,
''' and a user's card is printed from it (the PrintDocument run through a preview controller, as no
''' card printer is here).
''' </summary>
<Collection("ScreensA")>
Public Class CardPrintTests

    ''' <summary>
    ''' The shared ScreensA fixture: the server is started and the client logged in before this test
    ''' runs, and fnDiag gives its notices and log lines for failing checks.
    ''' </summary>
    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    <Fact>
    Public Sub CardPrint_UserCardFromDesignerLayout()
        ' frmCardPrint lists designs from Card designs beside the client's assembly, so the layout
        ' is saved there; CreateDirectory leaves an existing folder as it is.
        Dim strDesigns As String = Path.Combine(Path.GetDirectoryName(GetType(frmUsers).Assembly.Location), "Card designs")
        Directory.CreateDirectory(strDesigns)
        Dim strFile As String = Path.Combine(strDesigns, "ScreensA card.idcard")
        Using frmDesigner As New Card_designer.frmMainID
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public
            ' The designer's load handler and its user-name menu item are reached by reflection
            ' with public and non-public instance flags; the load is invoked before the click, as
            ' a shown form would run it.
            frmDesigner.GetType.GetMethod("frmMain_Load", flags).Invoke(frmDesigner, {frmDesigner, EventArgs.Empty})
            CType(frmDesigner.GetType.GetProperty("tsmiUserName", flags).GetValue(frmDesigner), ToolStripMenuItem).PerformClick()
            ' fnSaveProject must return True for the saved layout; the file is deleted in the last
            ' Finally whatever the outcome.
            Assert.True(CBool(frmDesigner.GetType.GetMethod("fnSaveProject", flags).Invoke(frmDesigner, {strFile})))
        End Using

        Dim frmU As New frmUsers(0, Nothing, Nothing)
        frmU.Show()
        Try
            Assert.True(ScreensAFixture.fnWait(Function() frmU.Visible, 20))
            frmU.btnNew.PerformClick()
            frmU.txtName.Text = "Print User"
            frmU.txtID.Text = "6161"
            ' The first click of btnNew opened a new user and this second one saves it; the wait
            ' for exactly one Print User row in gdtUsers makes sure the server's answer has
            ' arrived before the card form opens.
            frmU.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() gdtUsers.Select("Name = 'Print User'").Length = 1, 20), fx.fnDiag())
        Finally
            frmU.Close()
        End Try

        Dim frm As New frmCardPrint
        frm.Show()
        Try
            ' Waits until the form is shown and its design list is filled, then picks the saved
            ' layout by its name without the .idcard extension.
            Assert.True(ScreensAFixture.fnWait(Function() frm.Visible AndAlso frm.tscomboDesign.Items.Count > 0, 20))
            Assert.Contains("ScreensA card", frm.tscomboDesign.Items.Cast(Of Object).Select(Function(o) o.ToString))
            frm.tscomboDesign.SelectedItem = frm.tscomboDesign.Items.Cast(Of Object).First(Function(o) o.ToString = "ScreensA card")
            frm.tscomboUser.SelectedItem = frm.tscomboUser.Items.Cast(Of Object).First(Function(o) o.ToString = "Print User")
            ' A PreviewPrintController renders the pages into images instead of sending them to a
            ' device.
            Dim ctrlPreview As New PreviewPrintController
            frm.PrintDocument1.PrintController = ctrlPreview
            frm.PrintDocument1.Print()
            Dim pages = ctrlPreview.GetPreviewPageInfo
            Assert.NotEmpty(pages)
            Dim bmp As New Bitmap(pages(0).Image)
            ' Passes when any pixel of the first page is neither white nor fully transparent, so a
            ' blank page fails.
            Assert.True(Enumerable.Range(0, bmp.Width).Any(Function(x) Enumerable.Range(0, bmp.Height).Any(Function(y) bmp.GetPixel(x, y).ToArgb <> Color.White.ToArgb AndAlso bmp.GetPixel(x, y).A > 0)))

            ' Print, Yes: the card goes to the printer (a print file here), past the controller the
            ' preview leaves on the document, and the preview still paints its pages.
            frm.PrintPreviewControl1.InvalidatePreview()
            ' Drawing the preview control makes it render its pages through the same document,
            ' setting its own controller there.
            frm.PrintPreviewControl1.DrawToBitmap(New Bitmap(300, 300), New Rectangle(0, 0, 300, 300))
            ' A unique .ps name in the temp folder keeps runs apart, and PrintToFile sends the
            ' output there.
            Dim strPrintFile As String = Path.Combine(Path.GetTempPath, "cardprint-" & Guid.NewGuid.ToString("N") & ".ps")
            frm.PrintDocument1.PrinterSettings.PrintToFile = True
            frm.PrintDocument1.PrinterSettings.PrintFileName = strPrintFile
            ' message boxes: Yes where asked, any other (an error) closed and kept
            Dim listErrors As New List(Of String)
            ' Every 200 ms, open message boxes found by their type name get Yes clicked; a box
            ' with no Yes button is an error, so its title is kept and it is closed, which stops
            ' the print click from blocking.
            Dim tmrYes As New Timer With {.Interval = 200}
            AddHandler tmrYes.Tick, Sub()
                                        For Each frmMsg In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                                            Dim btnYes As Button = frmMsg.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                            If btnYes IsNot Nothing Then btnYes.PerformClick() Else listErrors.Add(frmMsg.Text) : frmMsg.Close()
                                        Next
                                    End Sub
            tmrYes.Start()
            Try
                ' PerformClick returns only after the handler ends; the timer still ticks because
                ' any message box's modal loop pumps messages.
                frm.tsbuttonPrint.PerformClick()
                frm.PrintPreviewControl1.DrawToBitmap(New Bitmap(300, 300), New Rectangle(0, 0, 300, 300))
            Finally
                tmrYes.Dispose()
            End Try
            Assert.Empty(listErrors)
            Assert.True(File.Exists(strPrintFile))
            Assert.Contains("Print User", fnPrintedText(strPrintFile))
        Finally
            frm.Close()
            ' The layout sits in the client's folder, where a later run's design list would
            ' otherwise still show it.
            File.Delete(strFile)
        End Try
    End Sub

End Class
