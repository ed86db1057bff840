Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmReport

    ''' <summary>
    ''' This is created in Load and closed in FormClosed.
    ''' </summary>
    Dim rdReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Private Sub frmReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' If Load failed before creating the report, this throws. The Catch block then still
            ' clears the globals.
            Me.rdReport.Close()
            Me.rdReport = Nothing
            Me.crvReport.ReportSource = Nothing
            gdsReport = Nothing

            'dodato za onemogucavanje pozivanja reporta kada forma ostane u memoriji, kao i spasavanje kolekcije fotografija kod eksterne licne karte
            gstrRecordSelectionFormula = ""
            gstrRepFilter = ""
            'podaci za title i filter
            gstrReportTitle = ""

        Catch ex As Exception
            ' This repeats the reset without Close, so the globals are always cleared.
            Me.rdReport = Nothing
            Me.crvReport.ReportSource = Nothing
            gdsReport = Nothing

            'dodato za onemogucavanje pozivanja reporta kada forma ostane u memoriji, kao i spasavanje kolekcije fotografija kod eksterne licne karte
            gstrRecordSelectionFormula = ""
            gstrRepFilter = ""
            'podaci za title i filter
            gstrReportTitle = ""
        End Try
    End Sub

    Private Sub frmReport_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Failures are shown to the user, and the form then shows an empty viewer.
        Try
            Me.Owner = frmMain
            Me.rdReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' The report must be filled before it becomes the viewer's source.
            Call modReportsClient.subMakeReport(rdReport)
            Me.crvReport.ReportSource = Me.rdReport
            Me.crvReport.Zoom(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Resources.Resources.frmReport_this_Text
    End Sub

End Class
