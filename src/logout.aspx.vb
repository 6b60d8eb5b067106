Imports System.Web.Profile
Imports System.Web.UI

''' <summary>
''' Implements the IRequiresSessionState marker interface, so ASP.NET loads session state with
''' read-write access for this page's requests.
''' </summary>
Public Class CP_logout
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm


    Protected ReadOnly Property Profile As DefaultProfile
        Get
            ' DirectCast throws InvalidCastException if the configured profile object is not a
            ' DefaultProfile.
            Return DirectCast(Context.Profile, DefaultProfile)

        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Indexing Response.Cookies adds the named cookie to the response if it is absent, so
        ' every listed cookie is sent whether or not the browser supplied it. An Expires value one
        ' day in the past tells the browser to discard it.
        Response.Cookies("CompanyID").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("IsAdmin").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("IsBAdmin").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("IsSAdmin").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("DateFormat").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("UserName").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("UserID").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("RoleID").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("IsReviewer").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("CompanyName").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("ApproverType").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("IsMultiCurrency").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("Gradelist").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("EmployeeName").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("CompanyUnitID").Expires = DateTime.Now.AddDays(-1)
        Response.Cookies("AthMode").Expires = DateTime.Now.AddDays(-1)
        ' The redirect response carries the expiring cookies in its headers. Its default
        ' endResponse behavior stops further page processing.
        Response.Redirect("Login.aspx")
    End Sub

End Class
