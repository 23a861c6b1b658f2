Imports capadatos.samm_datos
Imports Xunit

''' <summary>
''' xUnit runs the classes of one collection one after another and injects the shared Sitio fixture
''' into the constructor.
''' </summary>
<Collection("sitio")>
Public Class ComponentesTests
    Private ReadOnly a_sit As Sitio

    Public Sub New(ByVal p_sit As Sitio)
        a_sit = p_sit
    End Sub

    <Fact>
    Public Sub UnificarElRepuestoAEnElB()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir(Sitio.Host & "001_sammcomponentes/src/controles_cat_pop_unificarRepuestos.ascx&p=1")
        Assert.Contains(">Filtro A<", l_nav.Html)
        ' Posts part 2 as the kept destination for origin part 1, as if the unify button had been
        ' pressed.
        l_nav.f_str_enviar("ddl_destino=2", "btn_unificar=Unificar")

        Assert.Equal(0, tablas.f_dtt_ejecutarcomando("select id from [cat_catalogo.repuesto] where active=1 and id=1").Rows.Count)
        ' Items ordered by id: the two that pointed to part 1 now point to 2, and the one on part
        ' 3 is untouched.
        Assert.Equal({2, 2, 3}, (From r In tablas.f_dtt_ejecutarcomando("select [id_catalogo.repuesto] as r from [doc_documento.item] order by id").Rows.Cast(Of DataRow)() Select CInt(r("r"))).ToArray())
        ' A p that is not a whole number makes opening the page throw.
        Assert.ThrowsAny(Of Exception)(Function() l_nav.f_str_abrir(Sitio.Host & "001_sammcomponentes/src/controles_cat_pop_unificarRepuestos.ascx&p=x"))
    End Sub

    <Fact>
    Public Sub ModelosDelTemparioDeCadaCampana()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir(Sitio.Host & "003_sammcomponentes/src/equ_inc_modelosCampana.ascx&p=1")
        ' Campaign 1's catalogue lists M-100 and M-200, and campaign 2's lists only M-300; each
        ' list starts with an empty entry.
        Assert.Equal({"", "M-100", "M-200"}, l_nav.f_lst_filas())
        l_nav.f_str_abrir(Sitio.Host & "003_sammcomponentes/src/equ_inc_modelosCampana.ascx&p=2")
        Assert.Equal({"", "M-300"}, l_nav.f_lst_filas())
    End Sub
End Class
