' Backs a web report page whose controls set the report filters: a date range with daily hour
' bounds, a language choice, access filters by reader, door or area, and time-attendance filters
' by period, day and event, with one link button per report. The class itself holds only control
' references and per-request state: strings for the report, its selection formula, title and
' filter, plus one SQL Server and three OLE DB connections with their adapters. Because every
' field lives on the page instance, all of this state is rebuilt on each request.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Web.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Color
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System
Imports System.Net.Mail
Imports System.Web.Configuration
Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' These are Protected WithEvents fields so that ASP.NET can assign the controls declared in
    ''' the markup with the same IDs to them, and so that handlers can attach with Handles clauses.
    ''' </summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    ''' <summary>
    ''' ASP.NET AJAX needs a ScriptManager on the page for the UpdatePanel controls below to do
    ''' partial postbacks.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents imgLang As Global.System.Web.UI.WebControls.Image
    Protected WithEvents ddlLanguage As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblBasicFilter As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Wraps pnlTimeSQL, so changes to the date and hour inputs post back only this region rather
    ''' than the whole page.
    ''' </summary>
    Protected WithEvents pnlTimeSQLAjax As Global.System.Web.UI.UpdatePanel
    Protected WithEvents pnlTimeSQL As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblFrom As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCalendarFrom As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblTo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCalendarTo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblSelectHour As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtFromHour As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' This AjaxControlToolkit extender applies an input mask to txtFromHour in the browser, and
    ''' txtToHour_MaskedEditExtender does the same for txtToHour.
    ''' </summary>
    Protected WithEvents txtFromHour_MaskedEditExtender As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents txtToHour As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtToHour_MaskedEditExtender As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents checkRepeatDaily As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents pnlAccessBasic As Global.System.Web.UI.UpdatePanel
    Protected WithEvents tabUser As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents chkUnknownID As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents tabDepartment As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents lblAccessReports As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkUseAccFilter As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents pnlAccessAdvanced As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' Holds three tabs, and each tab carries a single drop-down list: readers, doors or areas.
    ''' </summary>
    Protected WithEvents TabContainer1 As Global.AjaxControlToolkit.TabContainer
    Protected WithEvents tabReader As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents ddlReaders As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tabDoot As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents ddlDoors As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tabArea As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents ddlAreas As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbAccessBasicFilter As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblTAReports As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkTAFilter As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' Its three tab panels each hold a CheckBoxList, so the user can tick several periods, days or
    ''' time-attendance events at once.
    ''' </summary>
    Protected WithEvents tcTAFilter As Global.AjaxControlToolkit.TabContainer
    Protected WithEvents TabPanel4 As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents cblPeriods As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents TabPanel5 As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents cblTADays As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents TabPanel6 As Global.AjaxControlToolkit.TabPanel
    Protected WithEvents cblTAEvents As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents lbTADetail As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbTAShort As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbTAEvents As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbTAMonthly As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbFirstLast As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbTAEventsManual As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbMaster As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblInOut As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSummary As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAttendance As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAbsences2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblMaster2 As Global.System.Web.UI.WebControls.LinkButton

    ''' <summary>
    ''' Holds an application-relative folder, marked by the leading tilde, and sits next to the
    ''' image file extension on the following line.
    ''' </summary>
    Private strImages As String = "~\Images\"
    Private strImgExtension As String = ".png"
    Dim W As String
    Dim Q As String
    ''' <summary>
    ''' These report strings start empty rather than Nothing, so code can append to them or compare
    ''' them with "" without a null check.
    ''' </summary>
    Private strReport As String = ""
    Private strRecordSelectionFormula As String = ""
    Private strReportTitle As String = ""
    Private strRepFilter As String = ""
    Private strSelection As String = ""
    Dim strLoginUser As String = ""
    Dim strLoginUserValue As String = ""
    Private Const grepPWD As String = "YOUR_REPORT_PASSWORD"
    ''' <summary>
    ''' These connections are created without a connection string, so each one must be given a
    ''' ConnectionString before Open; a new set is made for each page instance.
    ''' </summary>
    Private sqlConnection As New SqlConnection
    Private accConnection As New OleDbConnection
    Private accConnectionNastani As New OleDbConnection
    Private NEventsConnection As New OleDbConnection
    ''' <summary>
    ''' Both adapters stay Nothing until they are assigned, so they must be created before Fill is
    ''' called on them.
    ''' </summary>
    Private accDataAdapter As OleDbDataAdapter
    Private sqlDataAdapter As SqlDataAdapter
    Private strLangValue As String = ""
    Private strLanguage As String = ""
    Private strDBType As String = ""
    ''' <summary>
    ''' With no initializer this flag starts as False on each request.
    ''' </summary>
    Private blnLogin As Boolean

    ''' <summary>
    ''' ASP.NET creates the page through this parameterless constructor; it does no work, so the
    ''' controls and fields above are set up by field initializers and by the page lifecycle.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
