' Lists the technical reports of the work order given by the "id" query string in the grd_trabajos
' grid. Each load sets the link texts, stores the order id in view state, then collects the
' order's scheduling rows that carry a report and loads those reports. Each report row gets
' computed date, duration, man-hours, technicians, faults and activities by re-filtering shared
' scheduling and fault views on its id. Fault names come from traceability rows joined to the
' fault table in memory. A per-company general parameter decides whether the report-number column
' is shown.
Imports capadatos
Imports samm_web
Imports samm_logica

Partial Public Class mob_app_reportes
    Inherits FormularioMobile

    Private Property m_int_idDOC() As Integer
        Get
            ' CInt of a missing view-state entry yields 0, so the order id reads 0 until the query
            ' string sets it.
            Return CInt(ViewState("m_int_idDOC"))
        End Get
        Set(ByVal value As Integer)
            ViewState("m_int_idDOC") = value
        End Set
    End Property

#Region "carga inicial de datos"
    ''' <summary>
    ''' There is no postback check, so the grid is rebuilt and rebound on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        s_inicializarControles()
        s_cargarDatos()
    End Sub

    Private Sub s_inicializarControles()
        HyperLink1.Text = web.f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "lnk_menu")
        HyperLink2.Text = web.f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "lnk_volver")
    End Sub

    Private Sub s_cargarDatos()
        If Request.QueryString("id") <> "" Then
            m_int_idDOC = CInt(Request.QueryString("id"))
            HyperLink2.NavigateUrl = "OT.aspx?id=" & m_int_idDOC
        End If

        'enlazar datos a grilla
        s_enlazarGrilla()
    End Sub

    Public Sub s_enlazarGrilla()
        Dim l_str_filterProg As String = ""
        Dim l_dtt_filtro As System.Data.DataTable = Nothing
        Dim l_dtv_Prog As DataView
        ' Rows are ordered by desde_fh, so the first row left after filtering on a report is its
        ' earliest scheduling.
        l_dtv_Prog = New DataView(samm_datos.ort_programacion.f_dttort_programaciones("id_reporteTecnico>0 and [id_documento.ot]=" & m_int_idDOC, "desde_fh", "id,id_reporteTecnico,id_usuario,seg_usuario_nombre as nombre,desde_fh,duracion", web.f_str_empresaActual("ort_programacion")), "", "", DataViewRowState.CurrentRows)
        Dim l_dr_reg As System.Data.DataRow
        For Each l_dr_reg In l_dtv_Prog.Table.Rows
            ' Duplicates are kept, e.g. reports 5, 5 and 7 give "5,5,7,", which the in() filter
            ' tolerates.
            l_str_filterProg &= l_dr_reg("id_reporteTecnico") & ","
        Next

        ' With no reported schedulings the grid is neither bound nor has its column visibility
        ' set.
        If l_str_filterProg <> "" Then
            ' Drops only the trailing comma: "5,7," becomes "5,7".
            l_str_filterProg = l_str_filterProg.Remove(l_str_filterProg.LastIndexOf(","), 1)
            l_dtt_filtro = samm_datos.ort_reporteTecnico.f_dttort_reporteTecnicos("[id] in( " & l_str_filterProg & ")", "fechaCreacion", "id,reportetecnico,numero,trabajos", web.f_str_empresaActual("ort_reporteTecnico"))
            l_dtt_filtro.Columns.Add("duracion")
            l_dtt_filtro.Columns.Add("horasHombre")
            ' Typed as DateTime so the "fecha desc" sort on the grid is chronological rather than
            ' textual.
            l_dtt_filtro.Columns.Add("fecha", GetType(DateTime))
            l_dtt_filtro.Columns.Add("tecnicos")
            l_dtt_filtro.Columns.Add("fallas")
            l_dtt_filtro.Columns.Add("actividades")

            'obtenemos las fallas
            Dim l_dtv_falla As DataView = New DataView(f_dtt_obtenerFallas, "", "", DataViewRowState.CurrentRows)

            'cargamos actividades y trabajosx usuario
            Dim l_dtv_programaciones As DataView = New DataView(samm_datos.ort_programacion.f_dttort_programaciones("id_reporteTecnico>0 and [id_documento.ot]=" & m_int_idDOC, "desde_fh", _
                        "id,id_reporteTecnico,[id_catalogo.actividad] as id_actividad,[cat_catalogo.actividad_catalogo.actividad] as actividad", web.f_str_empresaActual("ort_programacion")), "", "", DataViewRowState.CurrentRows)

            'Cargamos informacion complementaria
            For Each l_dr_reg In l_dtt_filtro.Rows
                ' The same view is narrowed in place for each report; the later views are reused
                ' the same way.
                l_dtv_Prog.RowFilter = "id_reporteTecnico=" & l_dr_reg("id")
                If l_dtv_Prog.Count > 0 Then
                    l_dr_reg("fecha") = l_dtv_Prog(0)("desde_fh")
                    l_dr_reg("duracion") = FormatNumber(f_dbl_duracion(l_dtv_Prog.ToTable), 2)
                    ' Man-hours are the duration times the count of distinct users, e.g. 1.5 h
                    ' with 3 technicians gives 4.50.
                    l_dr_reg("horasHombre") = FormatNumber(l_dr_reg("duracion") * f_int_numRegistros(l_dtv_Prog.ToTable, "id_usuario"), 2)
                    l_dr_reg("trabajos") = Miscelanea.f_str_textoLargoCompleto(CStr(l_dr_reg("trabajos")), 20)
                    ' Each technician is listed once, names joined with line breaks.
                    l_dr_reg("tecnicos") = Miscelanea.f_str_campoToComas(Miscelanea.f_dtt_distinctxcampo(l_dtv_Prog.ToTable, "id_usuario"), "nombre", "<br/>")

                    'Agregamos fallas
                    l_dtv_falla.RowFilter = "id_reporteTecnico=" & l_dr_reg("id")
                    l_dr_reg("fallas") = Miscelanea.f_str_campoToComas(l_dtv_falla.ToTable, "equ_falla_falla", "<br/>")

                    'actividades
                    l_dtv_programaciones.RowFilter = "id_reporteTecnico=" & l_dr_reg("id")
                    ' Distinct activities of the report's schedulings, one per line.
                    l_dr_reg("actividades") = Miscelanea.f_str_campoToComas(Miscelanea.f_dtt_distinctxcampo(l_dtv_programaciones.ToTable, "id_actividad"), "actividad", "<br/>")
                End If
            Next

            grd_trabajos.DataSource = New DataView(l_dtt_filtro, "", "fecha desc", DataViewRowState.CurrentRows)
            grd_trabajos.DataBind()

            ' Set after binding, from the company configuration.
            grd_trabajos.Columns(1).Visible = f_bln_mostrarColumnaNumReporte()

        End If
    End Sub

    Public Function f_dbl_duracion(ByVal p_dtt As System.Data.DataTable) As Double
        ' Sums only the rows of the first row's user, e.g. user 4 with 1.0 and 0.5 and user 9 with
        ' 2.0 gives 1.5; callers pass a non-empty table since Rows(0) is read.
        Dim l_dtv As DataView = New System.Data.DataView(p_dtt, "id_usuario=" & p_dtt.Rows(0)("id_usuario"), "", DataViewRowState.CurrentRows)
        Dim l_dbl_total As Double = 0

        Dim l_dr_reg As DataRow
        For Each l_dr_reg In l_dtv.ToTable.Rows
            l_dbl_total += l_dr_reg.Item("duracion")
        Next
        Return l_dbl_total
    End Function


    ''' <summary>
    ''' Counts distinct values of the given column; ArrayList.Contains compares by Equals, so boxed
    ''' values of the same type and value are merged.
    ''' </summary>
    Public Function f_int_numRegistros(ByVal p_dtt As System.Data.DataTable, ByVal p_str_campo As String) As Integer
        Dim l_arr_ids As New ArrayList
        Dim l_dr_reg As DataRow
        For Each l_dr_reg In p_dtt.Rows
            If Not l_arr_ids.Contains(l_dr_reg(p_str_campo)) Then
                l_arr_ids.Add(l_dr_reg(p_str_campo))
            End If
        Next

        Return l_arr_ids.Count
    End Function

    Private Function f_bln_mostrarColumnaNumReporte() As Boolean
        Dim l_str_eid As String = web.f_str_empresaActual()

        ' When the current company is not a leaf, the order's own company id is used for the
        ' parameter lookup.
        If Not web.f_bln_empresaActualEsHoja() Then
            Dim l_ot As New samm_datos.doc_documento_ot(m_int_idDOC, -1)
            l_str_eid = l_ot.f_str_getEid()
        End If

        l_str_eid = Aplicacion.f_str_parametroGeneral(enu_config.mob_mostrarColumnaNumReporteTecnico.ToString(), "ots", l_str_eid)
        ' Any value other than "0" shows the column.
        Return (l_str_eid <> "0")
    End Function

    Private Function f_dtt_obtenerFallas() As System.Data.DataTable
        Dim l_str_filter As String = ""
        Dim l_dtt_filtro, l_dtt_fallas As System.Data.DataTable
        ' Not limited to this order; every active traceability row with both a report and a fault
        ' is read.
        l_dtt_filtro = samm_datos.equ_trazabilidad.f_dttequ_trazabilidades("active=1 and id_reportetecnico>0 and dis_evento_id_falla>0 ", _
            "", "id_reporteTecnico,dis_evento_id_falla as id_falla ", web.f_str_empresaActual("equ_trazabilidad"))
        Dim l_dr_reg, l_dr_aux, l_dr_item As System.Data.DataRow

        If l_dtt_filtro.Rows.Count > 0 Then
            ' The name column is added only when rows exist; an empty result is returned without
            ' it.
            l_dtt_filtro.Columns.Add("equ_falla_falla")

            'recogemos los ids de falla que nos interesa buscar
            For Each l_dr_reg In l_dtt_filtro.Rows
                l_str_filter &= l_dr_reg("id_falla") & ","
            Next

            If l_str_filter <> "" Then
                l_str_filter = l_str_filter.Remove(l_str_filter.LastIndexOf(","), 1)

                l_dtt_fallas = samm_datos.equ_falla.f_dttequ_fallas("id in(" & l_str_filter & ")", "", "id,falla", web.f_str_empresaActual("equ_falla"))

                For Each l_dr_aux In l_dtt_fallas.Rows
                    For Each l_dr_item In l_dtt_filtro.Rows
                        ' Every traceability row citing the fault gets its name; rows whose fault
                        ' is not found keep a null name.
                        If CInt(l_dr_item("id_falla")) = CInt(l_dr_aux("id")) Then
                            l_dr_item("equ_falla_falla") = l_dr_aux("falla")
                        End If
                    Next
                Next
            End If
        End If

        Return l_dtt_filtro
    End Function

#End Region
End Class
