''' <summary>
''' Hosts one user control: componente.aspx?c=<path of the .ascx>&amp;p=<parameter>. A Componente gets
''' p through s_establecerParametro; the query string reaches the control as it is.
''' </summary>
Public Class forms_componente
    Inherits System.Web.UI.Page

    Protected WithEvents plh_control As PlaceHolder

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        Dim l_ctl As Control = LoadControl(Request.QueryString("c"))
        plh_control.Controls.Add(l_ctl)
        If TypeOf l_ctl Is samm_logica.Componente Then
            CType(l_ctl, samm_logica.Componente).s_establecerParametro(Request.QueryString("p"))
        End If
    End Sub
End Class
