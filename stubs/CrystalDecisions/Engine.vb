' Stands in for CrystalDecisions.CrystalReports.Engine: ReportDocument and its text objects.
' A report here is the plain text file of Reports/ (see Reports/README.txt): a title, named text
' objects and the tables and columns it prints. The document fills those from the data source
' and writes them out (ExportToDisk, PrintToPrinter, the viewers).
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public MustInherit Class ReportObject
        Public ReadOnly Property Name As String

        Protected Sub New(ByVal strName As String)
            Name = strName
        End Sub
    End Class

    Public Class TextObject
        Inherits ReportObject

        Public Property Text As String

        Friend Sub New(ByVal strName As String, ByVal strText As String)
            MyBase.New(strName)
            Text = strText
        End Sub
    End Class

    Public Class ReportObjects
        Inherits ObjectModel.Collection(Of ReportObject)
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Friend Layout As ReportLayout
        Friend DataSource As DataSet

        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public Property FileName As String = ""
        ''' <summary>Kept as given; the reports of this product are always opened with an empty one, which selects every row.</summary>
        Public Property RecordSelectionFormula As String = ""

        Public Sub Load(ByVal filename As String)
            Load(filename, OpenReportMethod.OpenReportByDefault)
        End Sub

        Public Sub Load(ByVal filename As String, ByVal openMethod As OpenReportMethod)
            Dim strPath As String = ReportLayout.fnLocalPath(filename)
            Layout = ReportLayout.fnRead(strPath)
            Me.FileName = filename
            ReportDefinition.ReportObjects.Clear()
            For Each txt As TextObject In Layout.TextObjects
                ReportDefinition.ReportObjects.Add(txt)
            Next
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            DataSource = dataSet
        End Sub

        Friend Function fnRender() As RenderedReport
            If Layout Is Nothing Then Throw New InvalidOperationException("No report is loaded.")
            Return New RenderedReport(Layout, DataSource)
        End Function

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            ReportWriter.subWrite(fnRender(), formatType, ReportLayout.fnLocalPath(fileName))
        End Sub

        ''' <summary>Prints the text form of the report through a PrintDocument on PrintOptions.PrinterName. Pages 0 to 0 print all pages.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim lstLines As List(Of String) = ReportWriter.fnTextLines(fnRender())
            Using pd As New PrintDocument
                If PrintOptions.PrinterName <> "" Then pd.PrinterSettings.PrinterName = PrintOptions.PrinterName
                pd.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                pd.PrinterSettings.Collate = collated
                pd.DocumentName = Path.GetFileNameWithoutExtension(FileName)
                Dim intLine As Integer = 0, intPage As Integer = 0
                Using fnt As New Font(FontFamily.GenericMonospace, 8)
                    AddHandler pd.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            intPage += 1
                            Dim sngY As Single = e.MarginBounds.Top
                            Dim sngH As Single = fnt.GetHeight(e.Graphics)
                            Dim blnPrint As Boolean = (startPageN <= 0 OrElse intPage >= startPageN) AndAlso (endPageN <= 0 OrElse intPage <= endPageN)
                            While intLine < lstLines.Count AndAlso sngY + sngH <= e.MarginBounds.Bottom
                                If blnPrint Then e.Graphics.DrawString(lstLines(intLine), fnt, Brushes.Black, e.MarginBounds.Left, sngY)
                                sngY += sngH
                                intLine += 1
                            End While
                            e.HasMorePages = intLine < lstLines.Count AndAlso (endPageN <= 0 OrElse intPage < endPageN)
                        End Sub
                    pd.Print()
                End Using
            End Using
        End Sub

        Public Sub Close()
            Layout = Nothing
            DataSource = Nothing
            ReportDefinition.ReportObjects.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
