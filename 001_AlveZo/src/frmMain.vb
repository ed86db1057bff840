Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend frmMainLoading As frmLoading
    ''' <summary>
    ''' ReadOnly fixes the list reference, not its contents. It can only be assigned in its
    ''' declaration or in a constructor. After that, items may still be added or removed, but the
    ''' field can never point to a different list.
    ''' </summary>
    Private ReadOnly listEventDetails As List(Of stEventDetails)
    Private intDisplayedEvent As Integer
    Friend ItemClickedRedBr As Integer
    Private ItemClickedType As Integer
    ' The operator's rights to the door and output commands (subEnableMenu), kept for the menus' Opening.
    Private blnDoorOpenLockUnlock, blnOutputEnableDisableActivate As Boolean
    ''' <summary>
    ''' This field is not declared WithEvents, so no Handles clause can bind to it. Handlers for
    ''' these buttons, and for any other plain field here, must be attached with AddHandler.
    ''' </summary>
    Friend listToolstripButtonsHardware As List(Of ToolStripButtonHardware)
    Private autoHeight As Integer
    ''' <summary>
    ''' Like listEventDetails, this field can only be assigned in a declaration or constructor. Code
    ''' elsewhere may change the options object's properties, but never replace it.
    ''' </summary>
    Private ReadOnly autoFitOptions As Syncfusion.WinForms.DataGrid.RowAutoFitOptions
    Private MouseMoved As Boolean

    Public Sub New()
        InitializeComponent()
        listEventDetails = New List(Of stEventDetails)
        autoFitOptions = New Syncfusion.WinForms.DataGrid.RowAutoFitOptions
        listToolstripButtonsHardware = New List(Of ToolStripButtonHardware)
        ' Rows with a user's photo get the photo height; the grid shows the live events table.
        sfdgvEvents.AutoSizeController = New CustomAutoSizeController(sfdgvEvents)
        sfdgvEvents.DataSource = gdtLiveEvents
        ' The trees and the hardware toolbars show the icons of Ikoni by their image keys.
        tvSystem.ImageList = ilIkoni
        tvUsers.ImageList = ilIkoni
        tsLeft.ImageList = ilIkoni
        tsRight.ImageList = ilIkoni
        tsBottom.ImageList = ilIkoni
        ' The side strips stack their buttons one under another, as on .NET where a strip takes its panel's
        ' orientation: Mono lays a strip across again when the designer gives it Dock None in its side panel.
        tsLeft.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        tsRight.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
    End Sub

End Class
