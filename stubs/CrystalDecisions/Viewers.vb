' Stands in for the Crystal Reports viewers: CrystalDecisions.Windows.Forms.CrystalReportViewer
' (a WinForms control showing the report as text, with its toolbar's Export and Print) and CrystalDecisions.Web (CrystalReportSource,
' CrystalReportViewer: a Web Forms control rendering the report as an HTML table).
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly txtReport As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .BackColor = Color.White,
            .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private _ReportSource As Object
        Private ReadOnly tsViewer As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly tsbExport As New ToolStripButton("Export")
        Private ReadOnly tsbPrint As New ToolStripButton("Print")

        Public Sub New()
            Controls.Add(txtReport)
            ' The toolbar has only Export and Print here, while Crystal's viewer toolbar also has
            ' page navigation, zoom, search and refresh.
            tsViewer.Items.AddRange({tsbExport, tsbPrint})
            Controls.Add(tsViewer)
            AddHandler txtReport.GotFocus, Sub() txtReport.Select(0, 0)
            AddHandler tsbExport.Click, Sub() ExportReport()
            AddHandler tsbPrint.Click, Sub() PrintReport()
        End Sub

        ''' <summary>Export formats of the toolbar's Export: filter text and format, in dialog order.</summary>
        Private Shared ReadOnly arrFormats As (Filter As String, Format As CrystalDecisions.Shared.ExportFormatType)() = {
            ("PDF (*.pdf)|*.pdf", CrystalDecisions.Shared.ExportFormatType.PortableDocFormat),
            ("Excel workbook (*.xlsx)|*.xlsx", CrystalDecisions.Shared.ExportFormatType.ExcelWorkbook),
            ("Word (*.doc)|*.doc", CrystalDecisions.Shared.ExportFormatType.WordForWindows),
            ("Rich text (*.rtf)|*.rtf", CrystalDecisions.Shared.ExportFormatType.RichText),
            ("CSV (*.csv)|*.csv", CrystalDecisions.Shared.ExportFormatType.CharacterSeparatedValues),
            ("Text (*.txt)|*.txt", CrystalDecisions.Shared.ExportFormatType.Text),
            ("HTML (*.html)|*.html", CrystalDecisions.Shared.ExportFormatType.HTML40),
            ("XML (*.xml)|*.xml", CrystalDecisions.Shared.ExportFormatType.Xml)}

        Public Property ShowExportButton As Boolean
            Get
                Return tsbExport.Visible
            End Get
            Set(ByVal value As Boolean)
                tsbExport.Visible = value
            End Set
        End Property

        Public Property ShowPrintButton As Boolean
            Get
                Return tsbPrint.Visible
            End Get
            Set(ByVal value As Boolean)
                tsbPrint.Visible = value
            End Set
        End Property

        ''' <summary>Asks for a file and a format and exports the report there.</summary>
        Public Sub ExportReport()
            Dim rd As ReportDocument = TryCast(_ReportSource, ReportDocument)
            If rd Is Nothing OrElse rd.Layout Is Nothing Then Exit Sub
            Using dlg As New SaveFileDialog With {.Filter = String.Join("|", arrFormats.Select(Function(f) f.Filter)), .FileName = IO.Path.GetFileNameWithoutExtension(rd.FileName)}
                If dlg.ShowDialog(Me) = DialogResult.OK Then rd.ExportToDisk(arrFormats(Math.Max(0, dlg.FilterIndex - 1)).Format, dlg.FileName)
            End Using
        End Sub

        ''' <summary>Asks for a printer and prints the report on it.</summary>
        Public Sub PrintReport()
            Dim rd As ReportDocument = TryCast(_ReportSource, ReportDocument)
            If rd Is Nothing OrElse rd.Layout Is Nothing Then Exit Sub
            Using dlg As New PrintDialog
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    rd.PrintOptions.PrinterName = dlg.PrinterSettings.PrinterName
                    rd.PrintToPrinter(dlg.PrinterSettings.Copies, dlg.PrinterSettings.Collate, 0, 0)
                End If
            End Using
        End Sub

        Public Property ActiveViewIndex As Integer = -1
        ''' <summary>
        ''' These two properties are stored but nothing reads them, unlike Crystal's viewer, where
        ''' they hide the matching toolbar buttons.
        ''' </summary>
        Public Property ShowParameterPanelButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        ''' <summary>A ReportDocument to show; Nothing clears the viewer.</summary>
        Public Property ReportSource As Object
            Get
                Return _ReportSource
            End Get
            Set(ByVal value As Object)
                _ReportSource = value
                ' Crystal's viewer also accepts and loads a report file path, but here a path
                ' string clears the viewer, like any value that is not a ReportDocument with a
                ' layout.
                Dim rd As ReportDocument = TryCast(value, ReportDocument)
                If rd Is Nothing OrElse rd.Layout Is Nothing Then
                    txtReport.Text = ""
                    ActiveViewIndex = -1
                Else
                    txtReport.Text = String.Join(vbCrLf, ReportWriter.fnTextLines(rd.fnRender()))
                    ActiveViewIndex = 0
                End If
            End Set
        End Property

        ''' <summary>1 fits the page width, 2 the whole page, any other value is a percentage of the normal size.</summary>
        Public Sub Zoom(ByVal ZoomLevel As Integer)
            ' Crystal fits the page width for level 1 and the whole page for level 2, but here
            ' both just restore the 9-point font; other levels scale only the font, never below 4
            ' points.
            Dim sngSize As Single = 9
            If ZoomLevel > 2 Then sngSize = Math.Max(4.0F, 9.0F * ZoomLevel / 100.0F)
            txtReport.Font = New Font(FontFamily.GenericMonospace, sngSize)
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Web

    Public Class Report
        Public Property FileName As String = ""
    End Class

    ''' <summary>Holds the report document of a page; Report.FileName names its file.</summary>
    <System.Web.UI.ParseChildren(True), System.Web.UI.PersistChildren(False)>
    Public Class CrystalReportSource
        Inherits System.Web.UI.Control

        Private _Report As New Report
        Private _ReportDocument As ReportDocument

        <System.Web.UI.PersistenceMode(System.Web.UI.PersistenceMode.InnerProperty)>
        Public ReadOnly Property Report As Report
            Get
                Return _Report
            End Get
        End Property

        Public ReadOnly Property ReportDocument As ReportDocument
            Get
                If _ReportDocument Is Nothing Then
                    _ReportDocument = New ReportDocument
                    If _Report.FileName <> "" Then _ReportDocument.Load(_Report.FileName)
                End If
                Return _ReportDocument
            End Get
        End Property

        Public Overrides Sub Dispose()
            If _ReportDocument IsNot Nothing Then _ReportDocument.Close()
            MyBase.Dispose()
        End Sub
    End Class

    ''' <summary>Renders its report source as HTML.</summary>
    Public Class CrystalReportViewer
        Inherits System.Web.UI.WebControls.WebControl

        Public Sub New()
            MyBase.New(System.Web.UI.HtmlTextWriterTag.Div)
        End Sub

        Public Property ReportSource As Object
        Private _strHtml As String

        Public Sub RefreshReport()
            Dim rd As ReportDocument = TryCast(ReportSource, ReportDocument)
            Dim src As CrystalReportSource = TryCast(ReportSource, CrystalReportSource)
            If src IsNot Nothing Then rd = src.ReportDocument
            If rd Is Nothing OrElse rd.Layout Is Nothing Then
                _strHtml = ""
            Else
                _strHtml = ReportWriter.fnHtml(rd.fnRender())
            End If
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As System.Web.UI.HtmlTextWriter)
            ' The HTML is built on the first render and then kept, so a later ReportSource still
            ' shows the old report until RefreshReport runs, unlike Crystal's viewer, which shows
            ' the current source.
            If _strHtml Is Nothing AndAlso ReportSource IsNot Nothing Then RefreshReport()
            writer.Write(If(_strHtml, ""))
        End Sub
    End Class

End Namespace
