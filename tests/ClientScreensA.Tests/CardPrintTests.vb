Imports System.IO
Imports System.Drawing.Printing
Imports Xunit
Imports AlveZo

''' <summary>
''' C27: a layout saved by the Card designer (its own save) in Card designs\ is listed by frmCardPrint,
''' and a user's card is printed from it (the PrintDocument run through a preview controller, as no
''' card printer is here).
''' </summary>
<Collection("ScreensA")>
Public Class CardPrintTests

    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    <Fact>
    Public Sub CardPrint_UserCardFromDesignerLayout()
        Dim strDesigns As String = Path.Combine(Path.GetDirectoryName(GetType(frmUsers).Assembly.Location), "Card designs")
        Directory.CreateDirectory(strDesigns)
        Dim strFile As String = Path.Combine(strDesigns, "ScreensA card.idcard")
        Using frmDesigner As New Card_designer.frmMainID
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public
            frmDesigner.GetType.GetMethod("frmMain_Load", flags).Invoke(frmDesigner, {frmDesigner, EventArgs.Empty})
            CType(frmDesigner.GetType.GetProperty("tsmiUserName", flags).GetValue(frmDesigner), ToolStripMenuItem).PerformClick()
            Assert.True(CBool(frmDesigner.GetType.GetMethod("fnSaveProject", flags).Invoke(frmDesigner, {strFile})))
        End Using

        Dim frmU As New frmUsers(0, Nothing, Nothing)
        frmU.Show()
        Try
            ScreensAFixture.fnWait(Function() False, 1)
            frmU.btnNew.PerformClick()
            frmU.txtName.Text = "Print User"
            frmU.txtID.Text = "6161"
            frmU.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() gdtUsers.Select("Name = 'Print User'").Length = 1, 20), fx.fnDiag())
        Finally
            frmU.Close()
        End Try

        Dim frm As New frmCardPrint
        frm.Show()
        Try
            ScreensAFixture.fnWait(Function() False, 1)
            Assert.Contains("ScreensA card", frm.tscomboDesign.Items.Cast(Of Object).Select(Function(o) o.ToString))
            frm.tscomboDesign.SelectedItem = frm.tscomboDesign.Items.Cast(Of Object).First(Function(o) o.ToString = "ScreensA card")
            frm.tscomboUser.SelectedItem = frm.tscomboUser.Items.Cast(Of Object).First(Function(o) o.ToString = "Print User")
            Dim ctrlPreview As New PreviewPrintController
            frm.PrintDocument1.PrintController = ctrlPreview
            frm.PrintDocument1.Print()
            Dim pages = ctrlPreview.GetPreviewPageInfo
            Assert.NotEmpty(pages)
            Dim bmp As New Bitmap(pages(0).Image)
            Assert.True(Enumerable.Range(0, bmp.Width).Any(Function(x) Enumerable.Range(0, bmp.Height).Any(Function(y) bmp.GetPixel(x, y).ToArgb <> Color.White.ToArgb AndAlso bmp.GetPixel(x, y).A > 0)))
        Finally
            frm.Close()
            File.Delete(strFile)
        End Try
    End Sub

End Class
