Imports capadatos.samm_datos
Imports samm_web.web
Imports samm_logica
Partial Public Class mob_app_programacionXdia
    Inherits FormularioMobile

#Region "EVENTOS DE CONTROLES"
    ''' <summary>
    ''' On the first request only, this fills the labels, the programming grid and the
    ''' unavailability grid. Postbacks reuse what the controls already hold.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            s_inicializarControles()
            s_cargarProgramacion()
            s_cargarNoDisponibilidades()
        End If
    End Sub

#End Region

#Region "FUNCIONALIDAD"
    Sub s_inicializarControles()
        lnk_menu.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "lnk_menu")
        lnk_programacion.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas_mobile", "lnk_programacion")
        lbl_nodisp.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas_ort", "progNoDisponibles")
    End Sub
    ''' <summary>
    ''' Reads the optional "fec" query value as the day to show. Without it, the year-1900 date is
    ''' passed on and each loader leaves out its date filter entirely. Users for whom
    ''' Seguridad.f_bol_esCoordinador is true get every matching user's programming; everyone else
    ''' gets only their own.
    ''' </summary>
    Private Sub s_cargarProgramacion()
        Dim l_dat_fecha As Date = New Date(1900, 1, 1)
        If Not Request.QueryString("fec") = "" Then
            ' CDate throws if fec is not a parsable date.
            l_dat_fecha = CDate(Request.QueryString("fec"))
            lbl_fecha.Text = l_dat_fecha
        End If
        If Seguridad.f_bol_esCoordinador(f_int_usuarioActual) Then
            s_cargarProgCoord(l_dat_fecha)
        Else
            s_cargarProgTecnico(l_dat_fecha)
        End If
    End Sub
    ''' <summary>
    ''' Loads programming of type 3 for the users picked by f_str_filtroTec, limited to the states
    ''' from f_str_filtro, then interleaves header rows into the same table before binding. The sort
    ''' id_usuario, [id_documento.ot], desde_fh is what makes the grouping work: a header is added
    ''' only when the user or OT differs from the previous row, so unsorted rows would repeat
    ''' headers.
    ''' </summary>
    Private Sub s_cargarProgCoord(ByVal t_dat_fecha As DateTime)
        Dim i As Integer = 0
        Dim l_int_idact As Integer = 0
        Dim l_int_idot As Integer = 0
        Dim l_dtr_fila As System.Data.DataRow
        Dim l_dtr_aux As System.Data.DataRow
        ' With a real day D, the window is desde_fh from D at midnight through D plus one day,
        ' both ends inclusive.
        Dim l_dtt_progs As System.Data.DataTable = capadatos.samm_datos.ort_programacion.f_dttort_programaciones(f_str_filtroTec & " and doc_documento_ot_id_estadoTipodocumento in " & f_str_filtro() & " and id_tipoProgramacion=" & 3 & IIf(t_dat_fecha.Year = 1900, "", " and desde_fh>=" & Quavavan.f_str_fechaBD(t_dat_fecha)) & IIf(t_dat_fecha.Year = 1900, "", " and desde_fh<=" & Quavavan.f_str_fechaBD(t_dat_fecha.AddDays(1))), "id_usuario,[id_documento.ot],desde_fh", "id,id_usuario,seg_usuario_nombre as nombre,seg_usuario_id_cargo as id_cargo,desde_fh,duracion,comentario," & _
        "[id_documento.ot] as id_ot," & _
        "doc_documento_ot_prefijo + '-' + convert(varchar,doc_documento_ot_documento_numero) as prefijo," & _
        "[doc_documento.ot_id_equipo] as id_equipo," & _
        "doc_documento_ot_id_tercero_cliente as id_tercero," & _
        "[doc_documento.ot_enTaller] as enTaller", f_str_empresaActual("ort_programacion"))
        ' These are display-only columns filled below; equipo, tercero and cargo are set only on
        ' the inserted header rows.
        l_dtt_progs.Columns.Add(New Data.DataColumn("ini"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("fin"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("equipo"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("tercero"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("cargo"))
        ' The loop bound is re-read on each pass because InsertAt grows the table. Each insert is
        ' followed by i += 1, so i points back at the original row before its times are filled.
        While i < l_dtt_progs.Rows.Count
            l_dtr_fila = l_dtt_progs.Rows(i)
            ' A new user starts a header row with id -1 that carries the name and cargo text.
            ' l_int_idot is reset to 0 so the first OT of that user also gets its own header.
            If l_int_idact <> l_dtr_fila("id_usuario") Then
                l_int_idact = l_dtr_fila("id_usuario")
                l_int_idot = 0
                l_dtr_aux = l_dtt_progs.NewRow()
                l_dtr_aux("id") = -1
                l_dtr_aux("id_ot") = 0
                l_dtr_aux("prefijo") = ""
                l_dtr_aux("equipo") = ""
                l_dtr_aux("nombre") = l_dtt_progs.Rows(i)("nombre")
                l_dtr_aux("cargo") = New seg_cargo(CInt(l_dtt_progs.Rows(i)("id_cargo")), 1).a_str_cargo
                l_dtt_progs.Rows.InsertAt(l_dtr_aux, i)
                i += 1
                ' OT header rows carry id 0, the OT prefix, the equipment text and the client. The
                ' client's address is appended in parentheses only when the OT is not flagged
                ' enTaller.
                If l_int_idot <> l_dtr_fila("id_ot") Then
                    l_int_idot = l_dtr_fila("id_ot")
                    l_dtr_aux = l_dtt_progs.NewRow()
                    l_dtr_aux("id") = 0
                    l_dtr_aux("id_ot") = l_dtt_progs.Rows(i)("id_ot")
                    l_dtr_aux("prefijo") = l_dtt_progs.Rows(i)("prefijo")
                    l_dtr_aux("equipo") = New equ_equipo(CInt(l_dtt_progs.Rows(i)("id_equipo")), -1).a_str_equipo
                    Dim l_obj_tec As New ter_tercero(CInt(l_dtt_progs.Rows(i)("id_tercero")), -1)
                    If l_dtt_progs.Rows(i)("enTaller") Then
                        l_dtr_aux("tercero") = l_obj_tec.a_str_tercero
                    Else
                        l_dtr_aux("tercero") = l_obj_tec.a_str_tercero + " (" + l_obj_tec.a_str_direccion + ")"
                    End If

                    l_dtt_progs.Rows.InsertAt(l_dtr_aux, i)
                    i += 1
                End If
            Else
                ' The user is the same as on the previous row, so only a change of OT adds an OT
                ' header.
                If l_int_idot <> l_dtr_fila("id_ot") Then
                    l_int_idot = l_dtr_fila("id_ot")
                    l_dtr_aux = l_dtt_progs.NewRow()
                    l_dtr_aux("id") = 0
                    l_dtr_aux("id_ot") = l_dtt_progs.Rows(i)("id_ot")
                    l_dtr_aux("prefijo") = l_dtt_progs.Rows(i)("prefijo")
                    l_dtr_aux("equipo") = New equ_equipo(CInt(l_dtt_progs.Rows(i)("id_equipo")), -1).a_str_equipo
                    Dim l_obj_tec As New ter_tercero(CInt(l_dtt_progs.Rows(i)("id_tercero")), -1)
                    If l_dtt_progs.Rows(i)("enTaller") Then
                        l_dtr_aux("tercero") = l_obj_tec.a_str_tercero
                    Else
                        l_dtr_aux("tercero") = l_obj_tec.a_str_tercero + " (" + l_obj_tec.a_str_direccion + ")"
                    End If

                    l_dtt_progs.Rows.InsertAt(l_dtr_aux, i)
                    i += 1
                End If
            End If
            ' Times are written on the original data row, which Rows(i) is again after the
            ' increments. Example: desde_fh at 08:30 with duracion 1.5 gives ini 08:30 and fin
            ' 10:00, since duracion is added as hours.
            l_dtr_fila("ini") = Format(l_dtt_progs.Rows(i)("desde_fh"), "HH:mm")
            l_dtr_fila("fin") = Format(CDate(l_dtt_progs.Rows(i)("desde_fh")).AddHours(l_dtt_progs.Rows(i)("duracion")), "HH:mm")
            i += 1
        End While
        grv_programacion.DataSource = l_dtt_progs
        grv_programacion.DataBind()
    End Sub
    ''' <summary>
    ''' Technician view: only the current user's programming is loaded, so there are no user
    ''' headers. The query supplies empty nombre and cargo so the grid finds the same columns as in
    ''' the coordinator view. Rows are sorted by OT and then by start, so the OT headers group
    ''' correctly.
    ''' </summary>
    Private Sub s_cargarProgTecnico(ByVal t_dat_fecha As Date)
        Dim i As Integer = 0
        Dim l_dtr_fila As System.Data.DataRow
        Dim l_dtr_aux As System.Data.DataRow
        Dim l_dtt_progs As System.Data.DataTable = capadatos.samm_datos.ort_programacion.f_dttort_programaciones("id_usuario=" & f_int_usuarioActual() & " and doc_documento_ot_id_estadoTipodocumento in " & f_str_filtro() & " and id_tipoProgramacion=" & 3 & IIf(t_dat_fecha.Year = 1900, "", " and desde_fh>=" & Quavavan.f_str_fechaBD(t_dat_fecha)) & IIf(t_dat_fecha.Year = 1900, "", " and desde_fh<=" & Quavavan.f_str_fechaBD(t_dat_fecha.AddDays(1))), "[id_documento.ot],desde_fh", "id,desde_fh,duracion,comentario," & _
            "[id_documento.ot] as id_ot," & _
            "doc_documento_ot_prefijo + '-' + convert(varchar,doc_documento_ot_documento_numero) as prefijo," & _
            "[doc_documento.ot_id_equipo] as id_equipo," & _
            "doc_documento_ot_id_tercero_cliente as id_tercero," & _
            "[doc_documento.ot_enTaller] as enTaller,'' as nombre,'' as cargo", f_str_empresaActual("ort_programacion"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("ini"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("fin"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("equipo"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("tercero"))
        Dim l_int_idot As Integer = 0
        While i < l_dtt_progs.Rows.Count

            l_dtr_fila = l_dtt_progs.Rows(i)
            ' l_int_idot starts at 0, so the first row always gets an OT header unless its id_ot
            ' is 0.
            If l_int_idot <> l_dtr_fila("id_ot") Then
                l_int_idot = l_dtr_fila("id_ot")
                l_dtr_aux = l_dtt_progs.NewRow()
                l_dtr_aux("id") = 0
                l_dtr_aux("id_ot") = l_dtt_progs.Rows(i)("id_ot")
                l_dtr_aux("prefijo") = l_dtt_progs.Rows(i)("prefijo")
                l_dtr_aux("equipo") = New equ_equipo(CInt(l_dtt_progs.Rows(i)("id_equipo")), -1).a_str_equipo
                Dim l_obj_tec As New ter_tercero(CInt(l_dtt_progs.Rows(i)("id_tercero")), -1)
                If l_dtt_progs.Rows(i)("enTaller") Then
                    l_dtr_aux("tercero") = l_obj_tec.a_str_tercero
                Else
                    l_dtr_aux("tercero") = l_obj_tec.a_str_tercero + " (" + l_obj_tec.a_str_direccion + ")"
                End If

                l_dtt_progs.Rows.InsertAt(l_dtr_aux, i)
                i += 1
            End If

            l_dtr_fila("ini") = Format(l_dtt_progs.Rows(i)("desde_fh"), "HH:mm")
            l_dtr_fila("fin") = Format(CDate(l_dtt_progs.Rows(i)("desde_fh")).AddHours(l_dtt_progs.Rows(i)("duracion")), "HH:mm")
            i += 1
        End While
        grv_programacion.DataSource = l_dtt_progs
        grv_programacion.DataBind()
    End Sub
    ''' <summary>
    ''' Loads the current user's programming of type 2 for the same optional fec day. It parses fec
    ''' again itself instead of sharing s_cargarProgramacion's date. Only start and end times are
    ''' derived here; no header rows are added.
    ''' </summary>
    Private Sub s_cargarNoDisponibilidades()
        Dim l_dat_fecha As Date = New Date(1900, 1, 1)
        If Not Request.QueryString("fec") = "" Then
            l_dat_fecha = CDate(Request.QueryString("fec"))
            lbl_fecha.Text = l_dat_fecha
        End If
        Dim i As Integer = 0
        Dim l_dtr_aux As System.Data.DataRow
        Dim l_dtt_progs As System.Data.DataTable = capadatos.samm_datos.ort_programacion.f_dttort_programaciones("id_usuario=" & f_int_usuarioActual() & " and id_tipoProgramacion=" & 2 & IIf(l_dat_fecha.Year = 1900, "", " and desde_fh>=" & Quavavan.f_str_fechaBD(l_dat_fecha)) & IIf(l_dat_fecha.Year = 1900, "", " and desde_fh<=" & Quavavan.f_str_fechaBD(l_dat_fecha.AddDays(1))), "desde_fh", "id,desde_fh,duracion,programacion as motivo,comentario as notas", f_str_empresaActual("ort_programacion"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("ini"))
        l_dtt_progs.Columns.Add(New Data.DataColumn("fin"))
        While i < l_dtt_progs.Rows.Count
            l_dtr_aux = l_dtt_progs.Rows(i)
            l_dtr_aux("ini") = Format(l_dtt_progs.Rows(i)("desde_fh"), "HH:mm")
            l_dtr_aux("fin") = Format(CDate(l_dtt_progs.Rows(i)("desde_fh")).AddHours(l_dtt_progs.Rows(i)("duracion")), "HH:mm")
            i += 1
        End While
        grd_noDisponibilidades.DataSource = l_dtt_progs
        grd_noDisponibilidades.DataBind()
        ' The caption shows only when the bound grid has rows; after DataBind, Rows counts the
        ' rows of the page being shown.
        lbl_nodisp.Visible = grd_noDisponibilidades.Rows.Count > 0

    End Sub
    ''' <summary>
    ''' Returns a SQL subquery, used after "in", that yields the ids of active document states whose
    ''' code is neither CER nor CAN.
    ''' </summary>
    Private Function f_str_filtro() As String
        f_str_filtro = "(select id from doc_estadoTipoDocumento where estadotipodocumento_codigo<>'CER' and estadotipodocumento_codigo<>'CAN' and active=1)"
    End Function
    ''' <summary>
    ''' Builds an "id_usuario in (...)" clause over active users, narrowed by optional query values.
    ''' gr and ca apply only when greater than 0, and CInt throws on non-numeric text. no becomes a
    ''' LIKE with single quotes doubled. Example: gr=4 and no=ab give "... active=1  and id_grupo=4
    ''' and nombre like '%ab%')".
    ''' </summary>
    Private Function f_str_filtroTec() As String
        Dim l_str_filtroTec As String = "id_usuario in (select id from seg_usuario where active=1 "
        If Request.QueryString("gr") <> "" AndAlso CInt(Request.QueryString("gr")) > 0 Then
            l_str_filtroTec &= " and id_grupo=" & Request.QueryString("gr")
        End If
        If Request.QueryString("ca") <> "" AndAlso CInt(Request.QueryString("ca")) > 0 Then
            l_str_filtroTec &= " and id_cargo=" & Request.QueryString("ca")
        End If
        If Request.QueryString("no") <> "" Then
            l_str_filtroTec &= " and nombre like '%" & Replace(Request.QueryString("no"), "'", "''") & "%'"
        End If

        ' The closing parenthesis is added only here, so every optional condition must be appended
        ' before this line.
        f_str_filtroTec = l_str_filtroTec & ")"
    End Function
#End Region


End Class
