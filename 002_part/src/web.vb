Imports System.Resources
Imports System.Web
Imports capadatos.samm_datos

Namespace samm_web

    ''' <summary>Helpers of the web pages: the signed-in user and company, the site, resource texts.</summary>
    Public Module web
        ''' <summary>A text of one of the Resources assembly's resource files.</summary>
        Public Function f_str_textoDesdeArchivoRecurso(ByVal p_str_archivo As String, ByVal p_str_clave As String) As String
            Return New ResourceManager("Resources." & p_str_archivo, GetType(Global.Resources.res_campoAyuda).Assembly).GetString(p_str_clave)
        End Function

        Public Function f_int_usuarioActual() As Integer
            Return CInt(HttpContext.Current.Session("id_usuario"))
        End Function

        Public Function f_str_empresaActual(Optional ByVal p_str_tabla As String = "") As String
            Return CStr(HttpContext.Current.Session("eid"))
        End Function

        ''' <summary>True when the current company has no child company.</summary>
        Public Function f_bln_empresaActualEsHoja() As Boolean
            Return tablas.f_dtt_ejecutarcomando("select eid from seg_empresa where eid_padre=@p0", f_str_empresaActual()).Rows.Count = 0
        End Function

        Public Function f_str_sitioWeb() As String
            Dim l_req As HttpRequest = HttpContext.Current.Request
            Return l_req.Url.GetLeftPart(UriPartial.Authority) & l_req.ApplicationPath
        End Function
    End Module

End Namespace

Namespace controles

    ''' <summary>The image button of the forms; its Click gives ImageClickEventArgs.</summary>
    Public Class BotonImagen
        Inherits System.Web.UI.WebControls.ImageButton
    End Class

End Namespace
