Imports System.IO
Imports Xunit

<Collection("sitio")>
Public Class ControlesTests
    Private ReadOnly a_sit As Sitio

    Public Sub New(ByVal p_sit As Sitio)
        a_sit = p_sit
    End Sub

    <Fact>
    Public Sub PanelDeErrorRecargaYReingresaALaMismaUrl()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir(Sitio.Host & "005_sammcontroles/src/error.ascx&a=1")
        ' The reload link repeats the page address with the app-relative control path and keeps
        ' the extra a=1; the & appears HTML-encoded as &amp;.
        Dim l_str_url As String = "/002_part/src/componente.aspx?c=~/005_sammcontroles/src/error.ascx&amp;a=1"
        Assert.Contains("href=""" & l_str_url & """>Recargar", l_nav.Html)
        ' The re-entry link passes the same address, URL-encoded, as the logout page's url
        ' parameter: "/" becomes %2f, "?" %3f, "~" %7e and "&" %26.
        Assert.Contains("href=""../../forms/publica/logout.aspx?url=%2f002_part%2fsrc%2fcomponente.aspx%3fc%3d%7e%2f005_sammcontroles%2fsrc%2ferror.ascx%26a%3d1"">Reingresar", l_nav.Html)
    End Sub

    <Fact>
    Public Sub EnviarCorreoAContactosElegidos()
        Dim l_nav As Navegador = a_sit.f_nav_entrar(2)
        l_nav.f_str_abrir(Sitio.Host & "006_sammcontroles/src/enviarmail.ascx&s=Visita&t=1")
        Assert.Contains(">Enviar correo<", l_nav.Html)
        Assert.Contains("value=""Visita"" name=""" & l_nav.f_str_nombre("txtAsunto"), l_nav.Html)
        ' CC arrives prefilled with one address before any contact is chosen.
        Assert.Contains("value=""beto@samm.test"" name=""" & l_nav.f_str_nombre("txtCC"), l_nav.Html)

        l_nav.f_str_enviar("rbl_contacto=0")
        l_nav.f_str_enviar("bum_contactos$btn_buscar=Buscar")
        ' The contact search leaves out Contacto Tres.
        Assert.DoesNotContain("Contacto Tres", l_nav.Html)
        ' Ticking the first two results and selecting fills Para with their addresses,
        ' comma-joined in result order.
        l_nav.f_str_enviar("chl_resultados$0", "chl_resultados$1", "bum_contactos$btn_seleccionar=Seleccionar")
        Assert.Contains("value=""c2@samm.test,c1@samm.test"" name=""" & l_nav.f_str_nombre("txtPara"), l_nav.Html)

        ' A user whose address holds a "-" goes whole into CC; with Para empty nothing is sent.
        l_nav.f_str_enviar("rbl_contacto=1")
        l_nav.f_str_enviar("rblEnDonde=cc", "bum_usuarios$btn_buscar=Buscar")
        l_nav.f_str_enviar("bum_usuarios$chl_resultados$0", "bum_usuarios$btn_seleccionar=Seleccionar")
        Assert.Contains("value=""beto@samm.test,ana-maria@samm.test"" name=""" & l_nav.f_str_nombre("txtCC"), l_nav.Html)
        ' An image button posts its click as name.x and name.y. With Para empty, the form is shown
        ' again and no sent message appears.
        l_nav.f_str_enviar("txtPara=", l_nav.f_str_nombre("btiAceptar") & ".x=1", l_nav.f_str_nombre("btiAceptar") & ".y=1")
        Assert.Contains(">Enviar correo<", l_nav.Html)
        Assert.DoesNotContain(">Mensaje enviado<", l_nav.Html)

        l_nav.f_str_enviar("txtPara=c2@samm.test,c1@samm.test", "texMensaje$txt_texto=Hola", l_nav.f_str_nombre("btiAceptar") & ".x=1", l_nav.f_str_nombre("btiAceptar") & ".y=1")
        Assert.Contains(">Mensaje enviado<", l_nav.Html)
        ' Single requires that exactly one mail landed in the mailbox's new folder.
        Dim l_str_correo As String = File.ReadAllText(Directory.GetFiles(Path.Combine(a_sit.Buzon, "new")).Single())
        ' In the delivered message, the addresses are joined by ", ".
        Assert.Contains("To: c2@samm.test, c1@samm.test", l_str_correo)
        Assert.Contains("Cc: beto@samm.test, ana-maria@samm.test", l_str_correo)
        Assert.Contains("Subject: Visita", l_str_correo)
        Assert.Contains("Hola", l_str_correo)
    End Sub
End Class
