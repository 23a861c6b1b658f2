Imports Xunit

<Collection("sitio")>
Public Class MobileTests
    Private ReadOnly a_sit As Sitio

    Public Sub New(ByVal p_sit As Sitio)
        a_sit = p_sit
    End Sub

    <Fact>
    Public Sub ProgramacionDelCoordinadorFrenteALaDelTecnico()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(1)
        l_nav.f_str_abrir("004_sammmobile/src/app_mob_programacionXdia.aspx?fec=2026-12-14")
        ' The leading blank entry is a row with no text after its tags are stripped.
        Assert.Equal({"", "Beto Técnico Técnico de campo", "OT-1 Compresor Cliente Uno (Calle 1)", "Beto Técnico OT-1 08:00 10:00 Revisión",
                      "OT-2 Bomba Cliente Dos", "Beto Técnico OT-2 11:00 12:30 Arranque",
                      "Caro Técnica Técnico de campo", "OT-1 Compresor Cliente Uno (Calle 1)", "Caro Técnica OT-1 09:00 12:00 Apoyo"}, l_nav.f_lst_filas())
        Assert.DoesNotContain("No disponibilidades", l_nav.Html)
        ' Adding gr=2 narrows the day to four rows, none of them naming Beto.
        l_nav.f_str_abrir("004_sammmobile/src/app_mob_programacionXdia.aspx?fec=2026-12-14&gr=2")
        Assert.Equal(4, l_nav.f_lst_filas().Count)
        Assert.DoesNotContain("Beto", l_nav.Html)

        l_nav = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir("004_sammmobile/src/app_mob_programacionXdia.aspx?fec=2026-12-14")
        ' User 2's rows carry no technician names, and a second blank row opens an unavailability
        ' section, so only this view contains "No disponibilidades".
        Assert.Equal({"", "OT-1 Compresor Cliente Uno (Calle 1)", "OT-1 08:00 10:00 Revisión", "OT-2 Bomba Cliente Dos", "OT-2 11:00 12:30 Arranque",
                      "", "15:00 16:00 Cita médica Tarde libre"}, l_nav.f_lst_filas())
        Assert.Contains("No disponibilidades", l_nav.Html)
    End Sub

    <Fact>
    Public Sub SolicitudesAntesYDespuesDeVerTodas()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir("004_sammmobile/src/app_mob_sols.aspx")
        Assert.Equal({"", "SOL 1 Cliente Uno Compresor OT - 1"}, l_nav.f_lst_filas())
        ' Posting with chb_verTodas as event target and ticked adds SOL 2, listed before SOL 1.
        l_nav.f_str_enviar("__EVENTTARGET=chb_verTodas", "chb_verTodas=on")
        Assert.Equal({"", "SOL 2 Cliente Uno Bomba OT - 3", "SOL 1 Cliente Uno Compresor OT - 1"}, l_nav.f_lst_filas())
    End Sub

    <Fact>
    Public Sub ReportesDeLaOTConYSinLaColumnaDeNumero()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir("004_sammmobile/src/mob_app_reportes.aspx?id=20")
        Dim l_lst As List(Of String) = l_nav.f_lst_filas()
        Assert.Equal(3, l_lst.Count)
        ' Rows 1 and 2 come in descending report number (102, then 101), checked by ending because
        ' the leading columns are not compared.
        Assert.EndsWith("102 4.00 4.00 Ajuste de correa Caro Técnica Ruido Ajuste", l_lst(1))
        Assert.EndsWith("101 3.50 7.00 Cambio de filtro Beto Técnico Caro Técnica Fuga Ruido Inspección Ajuste", l_lst(2))
        Assert.Contains("href=""OT.aspx?id=20""", l_nav.Html)

        ' The parameter row set to '0' hides the report number column, and nothing removes it
        ' afterwards, so later tests in the "sitio" collection also run with it.
        capadatos.samm_datos.tablas.f_dtt_ejecutarcomando("insert into gen_parametro values ('mob_mostrarColumnaNumReporteTecnico', 'ots', 'E1', '0')")
        l_nav.f_str_abrir("004_sammmobile/src/mob_app_reportes.aspx?id=20")
        Assert.EndsWith(" 3.50 7.00 Cambio de filtro Beto Técnico Caro Técnica Fuga Ruido Inspección Ajuste", l_nav.f_lst_filas()(2))
        Assert.DoesNotContain("101", l_nav.Html)

        ' Without an id, the page yields no table rows at all.
        l_nav.f_str_abrir("004_sammmobile/src/mob_app_reportes.aspx")
        Assert.Empty(l_nav.f_lst_filas())
    End Sub
End Class
