Imports System.Web.UI
Imports samm_logica
Imports samm_controles

Partial Public Class forms_equ_hojavida
    Inherits FormularioASPX
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Control lbl_mov_alquiler.
    '''</summary>
    Protected WithEvents lbl_mov_alquiler As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control gri_resultados_mov_alquiler.
    '''</summary>
    Protected WithEvents gri_resultados_mov_alquiler As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control tr_mov_alquiler.
    '''</summary>
    Protected WithEvents tr_mov_alquiler As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''Control lbl_mov_soporte.
    '''</summary>
    Protected WithEvents lbl_mov_soporte As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control gri_resultados_mov_soporte.
    '''</summary>
    Protected WithEvents gri_resultados_mov_soporte As Global.samm_controles.controles_grilla

    '''<summary>
    '''Control grid_resultados_mov_soporte.
    '''</summary>
    Protected WithEvents grid_resultados_mov_soporte As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control tr_mov_soporte.
    '''</summary>
    Protected WithEvents tr_mov_soporte As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''Control Label15.
    '''</summary>
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechaIni_Vis.
    '''</summary>
    Protected WithEvents fec_fechaIni_Vis As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control Label16.
    '''</summary>
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechaFin_Vis.
    '''</summary>
    Protected WithEvents fec_fechaFin_Vis As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control bti_aceptar_vis.
    '''</summary>
    Protected WithEvents bti_aceptar_vis As Global.controles.BotonImagen

    '''<summary>
    '''Control tbl_visitas.
    '''</summary>
    Protected WithEvents tbl_visitas As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''Control Label32.
    '''</summary>
    Protected WithEvents Label32 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control dtl_contr.
    '''</summary>
    Protected WithEvents dtl_contr As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''Control Label33.
    '''</summary>
    Protected WithEvents Label33 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control Label21.
    '''</summary>
    Protected WithEvents Label21 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control lbl_det_vis_trabajo.
    '''</summary>
    Protected WithEvents lbl_det_vis_trabajo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control Label22.
    '''</summary>
    Protected WithEvents Label22 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control lbl_det_vis_recomendacion.
    '''</summary>
    Protected WithEvents lbl_det_vis_recomendacion As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control Label23.
    '''</summary>
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control lbl_det_vis_compromiso.
    '''</summary>
    Protected WithEvents lbl_det_vis_compromiso As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control tr_detalles_vis.
    '''</summary>
    Protected WithEvents tr_detalles_vis As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''Control Label19.
    '''</summary>
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control bus_sistema.
    '''</summary>
    Protected WithEvents bus_sistema As Global.samm_controles.controles_busquedaAvanzada

    '''<summary>
    '''Control Label17.
    '''</summary>
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechaIni_comp.
    '''</summary>
    Protected WithEvents fec_fechaIni_comp As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control Label18.
    '''</summary>
    Protected WithEvents Label18 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechaFin_comp.
    '''</summary>
    Protected WithEvents fec_fechaFin_comp As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control Label20.
    '''</summary>
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control busm_catalogo.
    '''</summary>
    Protected WithEvents busm_catalogo As Global.samm_controles.controles_general_busquedaAvanzadaMultiple

    '''<summary>
    '''Control bti_acpetar_comp.
    '''</summary>
    Protected WithEvents bti_acpetar_comp As Global.controles.BotonImagen

    '''<summary>
    '''Control tbl_componentes.
    '''</summary>
    Protected WithEvents tbl_componentes As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''Control Label34.
    '''</summary>
    Protected WithEvents Label34 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control gri_resultados_comp.
    '''</summary>
    Protected WithEvents gri_resultados_comp As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control Label24.
    '''</summary>
    Protected WithEvents Label24 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechaini_falla.
    '''</summary>
    Protected WithEvents fec_fechaini_falla As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control Label25.
    '''</summary>
    Protected WithEvents Label25 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_fechafin_falla.
    '''</summary>
    Protected WithEvents fec_fechafin_falla As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control bti_aceptar_falla.
    '''</summary>
    Protected WithEvents bti_aceptar_falla As Global.controles.BotonImagen

    '''<summary>
    '''Control tbl_fallas.
    '''</summary>
    Protected WithEvents tbl_fallas As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''Control Label35.
    '''</summary>
    Protected WithEvents Label35 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control gri_resultados_falla.
    '''</summary>
    Protected WithEvents gri_resultados_falla As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control Label36.
    '''</summary>
    Protected WithEvents Label36 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control gri_detalle_falla.
    '''</summary>
    Protected WithEvents gri_detalle_falla As Global.samm_controles.controles_grilla

    '''<summary>
    '''Control td_detalle_falla.
    '''</summary>
    Protected WithEvents td_detalle_falla As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''Control lbl_archivos_tipoDocumento.
    '''</summary>
    Protected WithEvents lbl_archivos_tipoDocumento As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control bus_archivos_tipoDocumento.
    '''</summary>
    Protected WithEvents bus_archivos_tipoDocumento As Global.samm_controles.controles_busquedaAvanzada

    '''<summary>
    '''Control lbl_archivos_fechaDesde.
    '''</summary>
    Protected WithEvents lbl_archivos_fechaDesde As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_archivos_fechaDesde.
    '''</summary>
    Protected WithEvents fec_archivos_fechaDesde As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control lbl_archivos_fechaHasta.
    '''</summary>
    Protected WithEvents lbl_archivos_fechaHasta As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control fec_archivos_fechaHasta.
    '''</summary>
    Protected WithEvents fec_archivos_fechaHasta As Global.samm_controles.controles_general_fechaAvanzada

    '''<summary>
    '''Control lbl_archivos_estado.
    '''</summary>
    Protected WithEvents lbl_archivos_estado As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control rdb_archivos_estado.
    '''</summary>
    Protected WithEvents rdb_archivos_estado As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''Control btn_archivos_aceptar.
    '''</summary>
    Protected WithEvents btn_archivos_aceptar As Global.controles.BotonImagen

    '''<summary>
    '''Control tbl_archivos.
    '''</summary>
    Protected WithEvents tbl_archivos As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''Control grd_archivos.
    '''</summary>
    Protected WithEvents grd_archivos As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control popupinterno.
    '''</summary>
    Protected WithEvents popupinterno As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Obtiene el objeto Profile fuertemente tipado.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            ' The cast assumes the profile provider supplies a DefaultProfile. Any other profile
            ' type makes this getter throw an InvalidCastException.
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Obtiene la instancia de la aplicación actualmente en ejecución.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property

    Private Property a_str_id_parametro As String
        Get
            ' When the key has never been stored, CStr returns Nothing, not an empty string, so
            ' callers must check for Nothing before using string members.
            Return CStr(ViewState("a_str_id_parametro"))
        End Get
        Set(ByVal value As String)
            ' Values kept in ViewState round-trip with the page and survive postbacks, but they
            ' are not shared with other pages or sessions.
            ViewState("a_str_id_parametro") = value
        End Set
    End Property

    ''' <summary>
    ''' This is the only one of these ViewState properties that is Public, so code outside the page
    ''' can read or set the id. It keeps the same 0-when-unset behaviour.
    ''' </summary>
    Public Property a_int_id As Integer
        Get
            ' CInt of a missing ViewState entry gives 0, so reading this before it has been set
            ' returns 0 rather than failing. Callers cannot tell "not set" from an id of 0.
            Return CInt(ViewState("a_int_id"))
        End Get
        Set(ByVal value As Integer)
            ViewState("a_int_id") = value
        End Set
    End Property

    Private Property a_str_tipo_parametro As String
        Get
            ' Returns Nothing until a value has been stored, the same as a_str_id_parametro.
            Return CStr(ViewState("a_str_tipo_parametro"))
        End Get
        Set(ByVal value As String)
            ViewState("a_str_tipo_parametro") = value
        End Set
    End Property

    Private Property a_int_id_tipoDocumento As Integer
        Get
            ' A missing entry reads as 0, the same as a document type id of 0, so "no type chosen"
            ' and type 0 look the same.
            Return CInt(ViewState("a_int_id_tipoDocumento"))
        End Get
        Set(ByVal value As Integer)
            ViewState("a_int_id_tipoDocumento") = value
        End Set
    End Property

    ''' <summary>
    ''' Script registration happens during Init so the includes are in place before the
    ''' ScriptManager renders the page.
    ''' </summary>
    Protected Sub Page_Init1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' These includes are registered on every request, postbacks included, because script
        ' registrations are not kept across requests. The paths are relative to the page's
        ' folder, so from servicio/forms/equ/ the "../../js/" prefix resolves to servicio/js/.
        ' Appending Aplicacion.f_str_version as a query string gives each release a different URL,
        ' so browsers fetch the new script rather than a cached copy. Each include has its own key
        ' under GetType(Page), so registering the same key and type again produces only one script
        ' tag.
        ScriptManager.RegisterClientScriptInclude(Page, GetType(Page), "Equipo", "../../js/Equipo/Equipo.js?" & Aplicacion.f_str_version)
        ScriptManager.RegisterClientScriptInclude(Page, GetType(Page), "arbol", "../../js/interfaz/arbol.js?" & Aplicacion.f_str_version)
        ScriptManager.RegisterClientScriptInclude(Page, GetType(Page), "reporte", "../../js/reporte/reporte.js?" & Aplicacion.f_str_version)
        ScriptManager.RegisterClientScriptInclude(Page, GetType(Page), "controlslider", "../../js/slider/controlslider.js?" & Aplicacion.f_str_version)
        ScriptManager.RegisterClientScriptInclude(Page, GetType(Page), "grilla_", "../../js/Interfaz/grilla.js?" & Aplicacion.f_str_version)
        ' This assignment, like the includes, runs on every request, postbacks included. Moving
        ' it inside an IsPostBack check would leave popup set only on the first load.
        popup = popupinterno
    End Sub
End Class
