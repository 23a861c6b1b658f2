Imports System.Text.RegularExpressions
Imports Xunit

<Collection("sitio")>
Public Class HojaVidaTests
    Private ReadOnly a_sit As Sitio

    Public Sub New(ByVal p_sit As Sitio)
        a_sit = p_sit
    End Sub

    <Fact>
    Public Sub ScriptsEnCadaPeticion()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir("007_sammweb/src/forms_equ_hojavida.aspx")
        Dim l_str_version As String = samm_logica.Aplicacion.f_str_version()
        ' Each pass checks the page as first fetched and again after posting its form back
        ' unchanged, so every script must be present in both responses.
        For Each l_str_html As String In {l_nav.Html, l_nav.f_str_enviar()}
            ' Only paths under ../../js/ whose query equals the application version are captured,
            ' and the array comparison also checks their order.
            Assert.Equal({"Equipo/Equipo", "interfaz/arbol", "reporte/reporte", "slider/controlslider", "Interfaz/grilla"},
                         (From m In Regex.Matches(l_str_html, "src=""../../js/([^""]*)\.js\?" & Regex.Escape(l_str_version) & """").Cast(Of Match)() Select m.Groups(1).Value).ToArray())
        Next
    End Sub
End Class
