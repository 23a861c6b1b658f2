Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports capadatos.samm_datos

Namespace samm_logica

    ''' <summary>A user control that a host page hands one parameter.</summary>
    Public Class Componente
        Inherits System.Web.UI.UserControl

        ''' <summary>A whole-number parameter is taken as the id to bind.</summary>
        Public Overridable Sub s_establecerParametro(ByVal p_str As String)
            Dim l_int_id As Integer
            If Integer.TryParse(p_str, l_int_id) Then s_enlazar(l_int_id)
        End Sub

        Public Overridable Sub s_enlazar(ByVal p_id As Integer)
        End Sub
    End Class

    ''' <summary>Base page of the mobile pages.</summary>
    Public Class FormularioMobile
        Inherits System.Web.UI.Page
    End Class

    ''' <summary>Base page of the desktop pages; popup is the page's panel for pop-up content.</summary>
    Public Class FormularioASPX
        Inherits System.Web.UI.Page
        Public popup As Panel
    End Class

    Public Enum enu_config
        mob_mostrarColumnaNumReporteTecnico
    End Enum

    Public Class Aplicacion
        Public Shared Function f_str_version() As String
            Return GetType(Aplicacion).Assembly.GetName().Version.ToString()
        End Function

        ''' <summary>A general parameter of a group for a company; empty when it is not set.</summary>
        Public Shared Function f_str_parametroGeneral(ByVal p_str_nombre As String, ByVal p_str_grupo As String, ByVal p_str_eid As String) As String
            Dim l_dtt As DataTable = tablas.f_dtt_ejecutarcomando("select valor from gen_parametro where nombre=@p0 and grupo=@p1 and eid=@p2", p_str_nombre, p_str_grupo, p_str_eid)
            If l_dtt.Rows.Count = 0 Then Return ""
            Return Convert.ToString(l_dtt.Rows(0)("valor"))
        End Function
    End Class

    Public Class Seguridad
        ''' <summary>True when the user's profile is a coordinator's.</summary>
        Public Shared Function f_bol_esCoordinador(ByVal p_int_idUsuario As Integer) As Boolean
            Return tablas.f_dtt_ejecutarcomando("select seg_usuario.id from seg_usuario inner join seg_perfil on seg_perfil.id=id_perfil where seg_usuario.id=@p0 and coordinador=1", p_int_idUsuario).Rows.Count > 0
        End Function
    End Class

    Public Class Quavavan
        ''' <summary>A date as an SQL literal, in the form the database stores.</summary>
        Public Shared Function f_str_fechaBD(ByVal p_dat_fecha As Date) As String
            Return "'" & Format(p_dat_fecha, "yyyy-MM-dd HH:mm:ss") & "'"
        End Function
    End Class

    Public Class Miscelanea
        ''' <summary>The values of a field over all rows, joined by a separator.</summary>
        Public Shared Function f_str_campoToComas(ByVal p_dtt As DataTable, ByVal p_str_campo As String, ByVal p_str_separador As String) As String
            Dim l_lst As New List(Of String)
            For Each l_dtr As DataRow In p_dtt.Rows
                l_lst.Add(Convert.ToString(l_dtr(p_str_campo)))
            Next
            Return String.Join(p_str_separador, l_lst)
        End Function

        ''' <summary>The first row of each distinct value of a field, with all its columns.</summary>
        Public Shared Function f_dtt_distinctxcampo(ByVal p_dtt As DataTable, ByVal p_str_campo As String) As DataTable
            Dim l_dtt As DataTable = p_dtt.Clone()
            Dim l_lst As New List(Of Object)
            For Each l_dtr As DataRow In p_dtt.Rows
                If Not l_lst.Contains(l_dtr(p_str_campo)) Then
                    l_lst.Add(l_dtr(p_str_campo))
                    l_dtt.ImportRow(l_dtr)
                End If
            Next
            Return l_dtt
        End Function

        ''' <summary>The whole text, with a space after every p_int_largo characters of an unbroken word so it wraps.</summary>
        Public Shared Function f_str_textoLargoCompleto(ByVal p_str_texto As String, ByVal p_int_largo As Integer) As String
            Return Regex.Replace(p_str_texto, "(\S{" & p_int_largo & "})(?=\S)", "$1 ")
        End Function
    End Class

End Namespace

Namespace samm_logica.samm_notificacion

    ''' <summary>Sends mail by SMTP, with the host and port of web.config's mail settings.</summary>
    Public Class Correo
        Public Sub New(ByVal p_str_sitioWeb As String, ByVal p_str_eid As String)
        End Sub

        ''' <summary>Sends the message; returns the text to show: sent, or the failure's message.</summary>
        Public Function f_str_enviarEMail(ByVal p_msg As MailMessage) As String
            Try
                Using l_smtp As New SmtpClient()
                    l_smtp.Send(p_msg)
                End Using
                Return "Mensaje enviado"
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function
    End Class

End Namespace
