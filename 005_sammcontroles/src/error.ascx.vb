Imports System.Web.UI.WebControls
Imports controles

Partial Public Class controles_general_error
    Inherits System.Web.UI.UserControl

    Protected Shadows ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Init(sender As Object, e As System.EventArgs) Handles Me.Init
        ' RawUrl keeps the query string, so reloading repeats the same request.
        hprRecargar.NavigateUrl = Request.RawUrl
        ' The current path and query go in url, encoded so that their own "&" stay in it, so the
        ' logout page can return the user here after signing in.
        hprReingresar.NavigateUrl = "../../forms/publica/logout.aspx?url=" & Server.UrlEncode(Request.RawUrl)
    End Sub
End Class
