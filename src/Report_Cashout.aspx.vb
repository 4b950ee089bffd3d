' Backs a cash-out report filter page where the drop-down lists cascade from cash type to
' department to cash item, and start and end dates are picked through calendar extenders.
' Page_Init reads the database server and name from web.config, Page_Load opens an ODBC connection
' from them, the selection handlers reuse that connection to refill the dependent lists, and
' Page_Unload closes it. The connection lives in an instance field, so each request opens and
' closes its own. The handlers rely on ASP.NET running Init and Load before postback events.
Imports POSMySQL.POSControl
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Configuration
Imports System.Web.Configuration
Imports System.Data.Odbc
Imports System.Web.SessionState
Imports System.Web.UI.MasterPage
Imports System.Object

Public Class CashOut_Report_CashOut
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LblProductLevel As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DdlProductLevel As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents LstExDDlLevel As Global.AjaxControlToolkit.ListSearchExtender
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DdlCashType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents UdpDDlCashType As Global.System.Web.UI.UpdatePanel
    Protected WithEvents BtnShowReport As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblStartDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TxtStartDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ImgBtnStart As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents CalendarStart As Global.AjaxControlToolkit.CalendarExtender
    Protected WithEvents UdpStartDate As Global.System.Web.UI.UpdatePanel
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DdlCashDept As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents LstExDdlCashDept As Global.AjaxControlToolkit.ListSearchExtender
    Protected WithEvents UdpCashDept As Global.System.Web.UI.UpdatePanel
    Protected WithEvents LblEndDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TxtEndDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ImgBtnEnd As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents Calendarextender1 As Global.AjaxControlToolkit.CalendarExtender
    Protected WithEvents UdpEndate As Global.System.Web.UI.UpdatePanel
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DdlCash As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents LstExCash As Global.AjaxControlToolkit.ListSearchExtender
    Protected WithEvents UdpCash As Global.System.Web.UI.UpdatePanel
    Protected WithEvents GrView As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Dim Dbutil As New POSMySQL.POSControl.CDBUtil
    ''' <summary>
    ''' Assigned in Page_Load on every request and closed in Page_Unload, so it is open only for the
    ''' life of one request.
    ''' </summary>
    Private Defaultconn As New Odbc.OdbcConnection
    Private ClsSql As New ClsSql
    Private ClsFunc As New ClsFunction
    ''' <summary>
    ''' Filled in Page_Init from the DBServer and DBName app settings before Page_Load reads them.
    ''' </summary>
    Public DefaultIPAddress As String
    Public defaultdbname As String
    Public Const StaffRoleID = "1"
    Public Const GlShopID As Integer = 1
    ''' <summary>
    ''' Passed to SearchProLevelID as the staff argument when the product level list is built.
    ''' </summary>
    Private GlStaffID As String = "1"
    Private GetIp_DropDown As Integer
    Private ClsCash As New ClsCashOut
    Private Index As Integer

    ''' <summary>
    ''' Rebuilds the department list for one cash type; it runs with type 0 on first load and again
    ''' whenever the cash type selection changes.
    ''' </summary>
    Public Sub Search_DeptCash(ByVal CashType As Integer)
        Dim Dt As New DataTable
        Dt = ClsCash.Search_CashOutProductDept(Defaultconn, CashType)
        Call ClsFunc.AddDataTableIntoCbo(Dt, Me.DdlCashDept, "ProductDeptName", "ProductDeptId", 0, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the cash item list from a department and a cash type; callers pass -1 as the
    ''' department on first load and right after a cash type change, before any department from the
    ''' refreshed list is used.
    ''' </summary>
    Public Sub Search_Cash(ByVal DeptId As Integer, ByVal cashType As Integer)
        Dim Dt As New DataTable
        Dt = ClsCash.Search_Cash(Defaultconn, DeptId, cashType)
        Call ClsFunc.AddDataTableIntoCbo(Dt, Me.DdlCash, "ProductName", "ProductId", 0, True)
    End Sub

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' If the DBServer or DBName key is missing, Item returns Nothing and the .Value access
        ' throws.
        Dim Doc As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration(Request.ApplicationPath)
        DefaultIPAddress = Doc.AppSettings.Settings.Item("DBServer").Value
        defaultdbname = Doc.AppSettings.Settings.Item("DBName").Value
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on postbacks too, because the selection handlers fire after Load and need an open
        ' connection in this request's field.
        Defaultconn = Dbutil.EstablishConnection(DefaultIPAddress, defaultdbname)
        ' Lists are filled only on the first request; on postbacks their items and selections are
        ' restored by view state.
        If Not IsPostBack Then
            Dim Dt As New DataTable
            Dt = ClsSql.SearchProLevelID(Defaultconn, GlStaffID, -1)
            Call ClsFunc.AddDataTableIntoCbo(Dt, Me.DdlProductLevel, "ProductLevelName", "ProductLevelId", 0)
            Call Search_DeptCash(0)
            Call Search_Cash(-1, 0)
            ' Blurring on focus stops typing into the date boxes, leaving the calendar extenders
            ' as the way to set dates.
            TxtStartDate.Attributes.Add("onfocus", "this.blur();")
            TxtEndDate.Attributes.Add("onfocus", "this.blur();")
        End If
    End Sub


    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Closes the per-request connection opened in Page_Load.
        Defaultconn.Close()
    End Sub


    Protected Sub DdlCashType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DdlCashType.SelectedIndexChanged
        ' CInt throws if the selected value is not numeric. The department list is rebuilt first,
        ' then the cash list is reset for the new type with department -1, because the old
        ' department may not appear in the rebuilt list.
        Call Search_DeptCash(CInt(DdlCashType.SelectedValue))
        Call Search_Cash(-1, CInt(DdlCashType.SelectedValue))
    End Sub

    Protected Sub DdlCashDept_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DdlCashDept.SelectedIndexChanged
        ' Filters by both the chosen department and the current cash type, so cash items match
        ' both selections.
        Call Search_Cash(CInt(DdlCashDept.SelectedValue), CInt(DdlCashType.SelectedValue))
    End Sub
End Class
