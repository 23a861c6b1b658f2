' Binds a campaign view: the base component binds to the campaign id first, then the nested
' tempario control is bound to the catalog id taken from the equ_campana object built from that
' id.
Imports System.Web
Imports System.Web.UI.WebControls
Imports capadatos

Public Class forms_equ_inc_modelosCampana
    Inherits samm_logica.Componente

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' CType throws InvalidCastException if the context profile is not a DefaultProfile.
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Public Overrides Sub s_enlazar(ByVal p_id As Integer)
        MyBase.s_enlazar(p_id)
        '--- Deja que el componente de tempario realice su trabajo
        inc_modelosTempario.s_enlazar(New capadatos.samm_datos.equ_campana(p_id, -1).a_int_id_catalogo_tempario)
    End Sub

End Class
