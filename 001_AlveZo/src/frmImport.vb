Imports System.Data.OleDb

Partial Public Class frmImport

#Region "Properties"

    ''' <summary>
    ''' Dim at class level makes these fields Private to frmImport.
    ''' </summary>
    Dim dtExcel As DataTable
    ''' <summary>
    ''' Connection and adapter start as Nothing and, as fields, keep their values between method
    ''' calls on the form.
    ''' </summary>
    Dim xlsConnection As OleDbConnection
    Dim xlsdaExcel As OleDbDataAdapter
    ''' <summary>
    ''' Friend, unlike the fields around it, so other code in the same assembly can read or set this
    ''' path.
    ''' </summary>
    Friend strFilePath As String
    Private chbox As CheckBox
    Dim dtDepartments As DataTable
    Dim dtWorkgroups As DataTable
    Dim dtAccessLevels As DataTable
    Dim dvDataViewTMP As DataView
    Dim dtExcelTMP As DataTable
    Dim rowTMP As DataRow
    ''' <summary>
    ''' Starts as Nothing, so reading its Length before assignment throws.
    ''' </summary>
    Dim rowArrTMP() As DataRow
    Dim strWorkingString As String
    Dim strAction As String
    Dim rowUserOriginal As DataRow
    Dim blnNewUser As Boolean
    Dim rowDGV As DataGridViewRow
    Dim blnIsEmptyCell As Boolean
    Dim rowExcel As DataRow
    Dim timeX As Long

#End Region

End Class
