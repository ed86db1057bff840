Imports System.ComponentModel
Imports AlveZo.ListOfTypes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmScenarios
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws. This way the form's handle and child controls are released either way.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing = True),
            ' never from the finalizer path. The Nothing check covers a form whose designer added
            ' no non-visual components, because components is then never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must stay last, so the base form tears down its handle and controls only after
            ' this class has released what it owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both fields hold their language defaults until set elsewhere: rowScenario is Nothing and
    ''' AddNew is False. Any code that reads them must cope with a form on which no scenario row has
    ''' been loaded yet.
    ''' </summary>
    Private rowScenario As DataRow
    Private AddNew As Boolean

End Class
