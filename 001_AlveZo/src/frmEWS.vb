' Declares fields for part of a designer-generated Windows form: counter and threshold-relay
' option controls, a controller record, two data rows, a new-controller flag and a device serial.
Imports System.ComponentModel
Imports AlveZo.modVarijabli
Imports Microsoft.Win32.Registry
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEWS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents lblCounter0to1OutputAction As Label
    Friend WithEvents checkCounterResetByInput As CheckBox
    Friend WithEvents lblCounterTresholdRelay As Label
    Friend WithEvents checkCounterTresholdRelay1 As CheckBox
    Friend WithEvents checkCounterTresholdRelay2 As CheckBox

    Private X, Y As Integer
    Private cbX As CheckBox
    'here is controller definition 
    Private stCTX As stControllerType
    Private rowContr As DataRow
    Private rowShadow As DataRow
    ''' <summary>
    ''' Starts as False and the serial below as Nothing until assigned.
    ''' </summary>
    Private blnNewController As Boolean
    Private NewDeviceSerial As String

End Class
