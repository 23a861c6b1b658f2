Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The started site on a database made from the schema and tests/datos.sql, with the local mail
''' server; the tests share it one after another.
''' </summary>
Public Class Sitio
    Implements IDisposable

    Public Shared ReadOnly Raiz As String = f_str_raiz()
    Public ReadOnly Url As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("SAMM_PORT"), "8080") & "/"
    Public Const Host As String = "002_part/src/componente.aspx?c=~/"
    Public ReadOnly Buzon As String = Path.Combine(Path.GetTempPath(), "samm-correo-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly a_prc_smtp As Process

    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.Combine(Raiz, "App_Data"))
        File.Delete(Path.Combine(Raiz, "App_Data", "samm.db"))
        s_ejecutar("bash", "stubs/start")
        s_ejecutar("bash", "-c ""sqlite3 App_Data/samm.db < tests/datos.sql""")
        a_prc_smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox " & Buzon) With {.UseShellExecute = False})
    End Sub

    Private Shared Function f_str_raiz() As String
        Dim l_str As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(l_str, "web.config"))
            l_str = Path.GetDirectoryName(l_str.TrimEnd("/"c))
        End While
        Return l_str
    End Function

    Private Shared Sub s_ejecutar(ByVal p_str_programa As String, ByVal p_str_argumentos As String)
        Using l_prc As Process = Process.Start(New ProcessStartInfo(p_str_programa, p_str_argumentos) With {.WorkingDirectory = Raiz, .UseShellExecute = False})
            l_prc.WaitForExit()
            If l_prc.ExitCode <> 0 Then Throw New Exception(p_str_programa & " " & p_str_argumentos & " failed")
        End Using
    End Sub

    ''' <summary>A browser with its own cookies, signed in through the stand-in.</summary>
    Public Function f_nav_entrar(ByVal p_int_usuario As Integer) As Navegador
        Dim l_nav As New Navegador(Url)
        l_nav.f_str_abrir("stubs/login.aspx?usuario=" & p_int_usuario & "&empresa=E1")
        Return l_nav
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        a_prc_smtp.Kill()
        s_ejecutar("bash", "stubs/start stop")
        If Directory.Exists(Buzon) Then Directory.Delete(Buzon, True)
    End Sub
End Class

<CollectionDefinition("sitio")>
Public Class ColeccionSitio
    Implements ICollectionFixture(Of Sitio)
End Class

''' <summary>Opens pages and posts their forms back as a browser would, without scripts.</summary>
Public Class Navegador
    Private ReadOnly a_cli As HttpClient
    Private a_uri_pagina As Uri
    Public Html As String

    Public Sub New(ByVal p_str_url As String)
        a_cli = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(p_str_url)}
    End Sub

    Public Function f_str_abrir(ByVal p_str_ruta As String) As String
        a_uri_pagina = New Uri(a_cli.BaseAddress, p_str_ruta)
        Html = a_cli.GetStringAsync(a_uri_pagina).Result
        Return Html
    End Function

    ''' <summary>Posts the page's form with its current values, changed by the given name=value pairs or ticked by a name alone; a name is matched by its ending.</summary>
    Public Function f_str_enviar(ByVal ParamArray p_str_campos() As String) As String
        Dim l_dic As New Dictionary(Of String, String)
        For Each l_mt As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim l_str_tipo As String = f_str_atributo(l_mt.Value, "type")
            If l_str_tipo = "hidden" OrElse l_str_tipo = "text" OrElse l_mt.Value.Contains("checked") Then
                ' A ticked box with no value attribute posts "on", as a browser's does.
                Dim l_str_valor As String = f_str_atributo(l_mt.Value, "value")
                l_dic(f_str_atributo(l_mt.Value, "name")) = If(l_str_valor = "" AndAlso l_str_tipo = "checkbox", "on", l_str_valor)
            End If
        Next
        For Each l_str As String In p_str_campos
            Dim l_int As Integer = l_str.IndexOf("="c)
            Dim l_str_clave As String = f_str_nombre(If(l_int < 0, l_str, l_str.Substring(0, l_int)))
            If l_str_clave = "" Then l_str_clave = l_str.Substring(0, l_int)
            ' A name alone ticks that box, which posts its own value as a browser does.
            l_dic(l_str_clave) = If(l_int < 0, f_str_atributo(Regex.Match(Html, "<input[^>]*name=""" & Regex.Escape(l_str_clave) & """[^>]*>").Value, "value"), l_str.Substring(l_int + 1))
        Next
        Dim l_str_accion As String = WebUtility.HtmlDecode(f_str_atributo(Regex.Match(Html, "<form[^>]*>").Value, "action"))
        Dim l_rsp As HttpResponseMessage = a_cli.PostAsync(New Uri(a_uri_pagina, l_str_accion), New FormUrlEncodedContent(l_dic)).Result
        Html = l_rsp.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>The name of the form field whose name ends with the given text.</summary>
    Public Function f_str_nombre(ByVal p_str_final As String) As String
        Return Regex.Match(Html, "name=""([^""]*" & Regex.Escape(p_str_final) & ")""").Groups(1).Value
    End Function

    Private Shared Function f_str_atributo(ByVal p_str_etiqueta As String, ByVal p_str_nombre As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(p_str_etiqueta, "\s" & p_str_nombre & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>The text of each table row of the page, tags removed and blanks folded.</summary>
    Public Function f_lst_filas() As List(Of String)
        Dim l_lst As New List(Of String)
        For Each l_mt As Match In Regex.Matches(Html, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            l_lst.Add(Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(l_mt.Groups(1).Value, "<[^>]*>", " ")).Replace(ChrW(160), " "), "\s+", " ").Trim())
        Next
        Return l_lst
    End Function
End Class
