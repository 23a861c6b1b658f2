Imports capadatos.samm_datos
Imports samm_web.web
Imports samm_logica
Partial Public Class mob_app_sols
    Inherits FormularioMobile

#Region "EVENTOS DE CONTROLES"
    ''' <summary>
    ''' Binds the list only on the first request, starting with the narrower view based on the
    ''' user's own work orders. Later binds come from the checkbox and paging handlers.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            s_inicializarControles()
            s_bindSolicitudes(False)
        End If
    End Sub
    Private Sub s_inicializarControles()
        HyperLink1.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "lnk_menu")
        chb_verTodas.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "verTodas")

    End Sub
#End Region

#Region "FUNCIONALIDAD"
    ''' <summary>
    ''' Chooses the rows for grvSolicitudes and binds once at the end. Every branch keeps only
    ''' solicitudes whose state code is neither CER nor CAN, sorts by fechaModificacion descending
    ''' and selects the same columns. prefijo_OT and id_OT come from the first OT (top 1) whose
    ''' id_documento is the solicitud's id.
    ''' </summary>
    Public Sub s_bindSolicitudes(ByVal p_bol_verTodas As Boolean)
        With grvSolicitudes
            ' Shows solicitudes whose client is linked to the current user through an active
            ' ter_contacto. If that yields nothing, the list falls back to every open solicitud
            ' with no client restriction.
            If p_bol_verTodas Then
                Dim l_dtt_sol As System.Data.DataTable = capadatos.samm_datos.doc_documento_solicitud.f_dttdoc_documento_solicitudes("doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CER' and doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CAN' and doc_documento_solicitud_id_tercero_cliente in (select id_tercero from ter_contacto where ter_contacto.active=1 and id_usuario=" & f_int_usuarioActual() & ")", "fechaModificacion desc", "id as [id],doc_documento_solicitud_prefijo as [prefijo]," & _
            "(select top 1 prefijo + ' - ' + convert(varchar,documento_numero) from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [prefijo_OT]," & _
            "(select top 1 doc_documento.id from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [id_OT]," & _
            "doc_documento_solicitud_documento_numero as [numero],doc_documento_solicitud_ter_tercero_cliente_tercero as Cliente,equ_equipo_equipo as Equipo", f_str_empresaActual("doc_documento.solicitud"))
                If l_dtt_sol.Rows.Count > 0 Then
                    .DataSource = l_dtt_sol
                Else
                    .DataSource = capadatos.samm_datos.doc_documento_solicitud.f_dttdoc_documento_solicitudes("doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CER' and doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CAN'", "fechaModificacion desc", "id as [id],doc_documento_solicitud_prefijo as [prefijo]," & _
                    "(select top 1 prefijo + ' - ' + convert(varchar,documento_numero) from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [prefijo_OT]," & _
                    "(select top 1 doc_documento.id from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [id_OT]," & _
                    "doc_documento_solicitud_documento_numero as [numero],doc_documento_solicitud_ter_tercero_cliente_tercero as Cliente,equ_equipo_equipo as Equipo", f_str_empresaActual("doc_documento.solicitud"))
                End If
            Else
                Dim l_dtt_sols As System.Data.DataTable
                ' First step of the own view: open OTs that have any ort_programacion row for the
                ' current user. Each OT's id_documento is kept, and the next query matches these
                ' against solicitud ids.
                Dim l_dtt_ot As System.Data.DataTable = capadatos.samm_datos.doc_documento_ot.f_dttdoc_documento_otes("id in (select [id_documento.ot] from ort_programacion where id_usuario=" & f_int_usuarioActual() & ") and doc_documento_ot_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CER' and doc_documento_ot_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CAN'", "", "doc_documento_ot_id_documento as id_documento", f_str_empresaActual("doc_documento"))
                ' The list goes inside "id in (...)". When it is empty, "0" is used so the SQL
                ' stays valid, and it then matches only a solicitud with id 0.
                Dim l_str_sololasOT As String = samm_logica.Miscelanea.f_str_campoToComas(l_dtt_ot, "id_documento", ",")
                ' Applies both the OT-derived ids and the ter_contacto client restriction.
                l_dtt_sols = capadatos.samm_datos.doc_documento_solicitud.f_dttdoc_documento_solicitudes("doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CER' and doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CAN'" & _
                   "and doc_documento_solicitud_id_tercero_cliente in (select id_tercero from ter_contacto where ter_contacto.active=1 and id_usuario=" & f_int_usuarioActual() & ")" & _
                   " and id in (" & IIf(l_str_sololasOT = "", "0", l_str_sololasOT) & ") ", "fechaModificacion desc", "id as [id],doc_documento_solicitud_prefijo as [prefijo]," & _
               "(select top 1 prefijo + ' - ' + convert(varchar,documento_numero) from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [prefijo_OT]," & _
               "(select top 1 doc_documento.id from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [id_OT]," & _
               "doc_documento_solicitud_documento_numero as [numero],doc_documento_solicitud_ter_tercero_cliente_tercero as Cliente,equ_equipo_equipo as Equipo", f_str_empresaActual("doc_documento.solicitud"))
                ' When nothing matches under the client restriction, the fallback keeps only the
                ' OT-derived ids.
                If l_dtt_sols.Rows.Count > 0 Then
                    .DataSource = l_dtt_sols
                Else
                    .DataSource = capadatos.samm_datos.doc_documento_solicitud.f_dttdoc_documento_solicitudes("doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CER' and doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo<>'CAN' and id in (" & IIf(l_str_sololasOT = "", "0", l_str_sololasOT) & ") ", "fechaModificacion desc", "id as [id],doc_documento_solicitud_prefijo as [prefijo]," & _
                "(select top 1 prefijo + ' - ' + convert(varchar,documento_numero) from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [prefijo_OT]," & _
                "(select top 1 doc_documento.id from [doc_documento] inner join [doc_documento.ot] on doc_documento.id=[doc_documento.ot].id where id_documento=view_doc_documento_solicitud.id) as [id_OT]," & _
                "doc_documento_solicitud_documento_numero as [numero],doc_documento_solicitud_ter_tercero_cliente_tercero as Cliente,equ_equipo_equipo as Equipo", f_str_empresaActual("doc_documento.solicitud"))
                End If
            End If
            .DataBind()
        End With
    End Sub
#End Region


    ''' <summary>
    ''' Rebinds from scratch because the grid's data source is not kept between postbacks. The
    ''' checkbox state selects the branch.
    ''' </summary>
    Protected Sub chb_verTodas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chb_verTodas.CheckedChanged
        s_bindSolicitudes(chb_verTodas.Checked)
    End Sub

    ''' <summary>
    ''' Paging needs the same branch as the current view, so the checkbox state is passed again
    ''' after the new page index is set.
    ''' </summary>
    Protected Sub grvSolicitudes_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grvSolicitudes.PageIndexChanging
        grvSolicitudes.PageIndex = e.NewPageIndex
        s_bindSolicitudes(chb_verTodas.Checked)
    End Sub
End Class
