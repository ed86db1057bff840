Imports System.ServiceProcess
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmServerSetup
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Declared without New, so it stays Nothing until a controller is assigned; using a member
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private scPROSCS As ServiceController
    ''' <summary>
    ''' Thirty seconds, since the arguments are hours, minutes and seconds.
    ''' </summary>
    Private WaitTime As New TimeSpan(0, 0, 30)
#End Region

#Region "Software License Variables"
    Private X As Integer
    Private USBlicenseKey As Integer
    Private HDDSerial As String
    ''' <summary>
    ''' An upper bound of 15 in Visual Basic gives sixteen elements, indexes 0 to 15, all zero until
    ''' filled.
    ''' </summary>
    Private HDDKey(15) As Byte
    ''' <summary>
    ''' Created while the form is constructed, before the constructor body runs, so it is not
    ''' Nothing unless reassigned.
    ''' </summary>
    Private SoftwareLicense As New stLicense
    ''' <summary>
    ''' Starts False and stays False until code sets it.
    ''' </summary>
    Private IsLicensedForNow As Boolean
#End Region

#Region "Encrypt Decrypt Declare"
    ''' <summary>
    ''' Sixteen bytes, the AES block size. If this array serves as an AES IV, every byte must match
    ''' the value used when the data was encrypted, or that data no longer decrypts.
    ''' </summary>
    Friend AES_IV() As Byte = {&H58, &H36, &HDE, &H41, 8, &H2D, &H13, 8, &H43, 23, &HC8, &H90, 78, 10, 100, &H6E}
#End Region

    ''' <summary>
    ''' InitializeComponent creates and wires every control declared below, so any code that reads a
    ''' control must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base form release its window and handle even if disposing the
        ' components throws.
        Try
            ' Managed objects are disposed only on an explicit Dispose, not from the finalizer.
            ' The check also covers the case where the designer added no component needing
            ' disposal and left the container as Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCyroLorDB As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabServer As System.Windows.Forms.TabPage
    Friend WithEvents tlpServer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents TabLicense As System.Windows.Forms.TabPage
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSoftware As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOptions As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationMail As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateRegistrationFile As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblUSBLicense As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblExpiryDate As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnSendLicense As System.Windows.Forms.Button
    Friend WithEvents btnImportLicense As System.Windows.Forms.Button
    Friend WithEvents flpRepairDB As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtLicenseMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
