' Holds the fields a user-management form shares across its partial class: fingerprint scanner
' objects, the selected user row, search settings, a USB reader and WMI event queries.
Imports System.Runtime.InteropServices
Imports DesktopReader
Imports MaterialSkin
Imports Suprema
Imports Camera_NET
Imports Syncfusion.Windows.Forms
Imports System.Management
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private intFinger As Integer

    'fingerprint scanner
    Private ScannerManager As UFScannerManager
    Private ufs_res As UFS_STATUS
    Private nScannerNumber As Integer
    Private Scanner As UFScanner
    Private Const MAX_TEMPLATE_SIZE As Integer = 384

    Friend rowUserSelected As DataRow


    Private blnFormLoaded As Boolean

    Private txtTMP As TextBox


    Dim strUsersQuery As String
    ''' <summary>
    ''' ReadOnly fields can be set only here or in a constructor; with no initializer they start as
    ''' 0 or Nothing.
    ''' </summary>
    Dim ReadOnly UserGroupType As Integer
    Dim ReadOnly SearchUserRedBr As String
    Dim ReadOnly SearchCardID As String


    Private PreviousState As Byte

    Dim USBReader As Reader

    ''' <summary>
    ''' These are WQL queries from System.Management, the query type that WMI event watchers take.
    ''' </summary>
    Dim ArrivalQuery As WqlEventQuery
    Dim RemovalQuery As WqlEventQuery
    Friend PROXUSBXSDetected As Boolean
    Friend PROXUSBXS_COMPORT As String



End Class
