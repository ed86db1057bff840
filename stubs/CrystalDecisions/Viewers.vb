' Stands in for the Crystal Reports viewers: CrystalDecisions.Windows.Forms.CrystalReportViewer
' (a WinForms control showing the report as text) and CrystalDecisions.Web (CrystalReportSource,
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

        Public Sub New()
            Controls.Add(txtReport)
            AddHandler txtReport.GotFocus, Sub() txtReport.Select(0, 0)
        End Sub

        Public Property ActiveViewIndex As Integer = -1
        Public Property ShowParameterPanelButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        ''' <summary>A ReportDocument to show; Nothing clears the viewer.</summary>
        Public Property ReportSource As Object
            Get
                Return _ReportSource
            End Get
            Set(ByVal value As Object)
                _ReportSource = value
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
            If _strHtml Is Nothing AndAlso ReportSource IsNot Nothing Then RefreshReport()
            writer.Write(If(_strHtml, ""))
        End Sub
    End Class

End Namespace
