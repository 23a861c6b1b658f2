' Lets a user compose and send an email whose To and CC fields can be filled from two address
' pickers. Each picker's selection is appended to whichever field the rblEnDonde radio list points
' at. On the first request only, the pickers get their filters, the subject comes from the query
' string and CC starts with the current user's address. The accept button builds a MailMessage
' from the fields and hands it to Correo for sending.
Imports capadatos.samm_datos

Partial Class controles_general_enviarmail
    Inherits samm_logica.Componente


    ''' <summary>
    ''' Adds a comma only when the field already has text, so "a@x" plus selection "b@y|c@z" becomes
    ''' "a@x,b@y,c@z". Any value other than "cc" fills Para.
    ''' </summary>
    Protected Sub bum_contactos_seleccionar(ByVal sender As Object, ByVal e As System.EventArgs) Handles bum_contactos.seleccionar
        If rblEnDonde.SelectedValue = "cc" Then
            If txtCC.Text <> "" Then
                txtCC.Text &= ","
            End If
            txtCC.Text &= Me.bum_contactos.TextoSeleccionado.Replace("|", ",")
        Else
            If txtPara.Text <> "" Then
                txtPara.Text &= ","
            End If
            txtPara.Text &= Me.bum_contactos.TextoSeleccionado.Replace("|", ",")
        End If
    End Sub

    Protected Sub bum_usuarios_seleccionar(ByVal sender As Object, ByVal e As System.EventArgs) Handles bum_usuarios.seleccionar
        If rblEnDonde.SelectedValue = "cc" Then
            If txtCC.Text <> "" Then
                txtCC.Text &= ","
            End If
            ' User selections arrive separated by "|" as well, since an address may hold a "-".
            txtCC.Text &= bum_usuarios.TextoSeleccionado.Replace("|", ",")
        Else
            If txtPara.Text <> "" Then
                txtPara.Text &= ","
            End If
            txtPara.Text &= bum_usuarios.TextoSeleccionado.Replace("|", ",")
        End If
    End Sub


#Region "Métodos y Eventos"


    ''' <summary>
    ''' The controls are filled only on the first request, so a postback keeps what the user typed.
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        If Not Me.IsPostBack Then
            s_inicializarControles()
        End If
    End Sub

    Public Sub s_inicializarControles()
        Me.lbl_titulo.Text = Global.Resources.res_tituloPagina.forms_general_enviarmail

        With Me.bum_usuarios
            .a_str_campo = "email"
            .a_str_filtros = "seg_perfil_paraProveedor=0 and seg_perfil_paraCliente=0"
        End With

        With Me.bum_contactos
            .a_str_campo = "email"
            ' Only a numeric t is joined into the filter text; without it no contact filter is set
            ' here.
            If IsNumeric(Request.QueryString("t")) Then
                .a_str_filtros = "id_tercero=" & Request.QueryString("t")
            End If
        End With

        Me.txtAsunto.Text = Request.QueryString("s")

        Dim usuario As New seg_usuario(samm_web.web.f_int_usuarioActual(), 0)
        ' CC starts with the sender's own address, and picked addresses are appended after a
        ' comma.
        Me.txtCC.Text = usuario.a_str_email

        Me.tr_contacto.Visible = False
        lbl_cont.Text = Left(lbl_cont.Text, 6)
    End Sub

    Protected Sub btiAceptar_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btiAceptar.Click
        ' Para is required (RequiredFieldValidator2); without it nothing is sent.
        If Not Page.IsValid Then Exit Sub
        Dim mensaje As New Net.Mail.MailMessage
        ' Add takes a comma-separated list, which is why the pickers join with commas; a malformed
        ' address throws.
        mensaje.To.Add(txtPara.Text)
        If txtCC.Text <> "" Then
            mensaje.CC.Add(txtCC.Text)
        End If
        mensaje.Subject = txtAsunto.Text
        mensaje.Body = texMensaje.Texto

        Dim objMail As New samm_logica.samm_notificacion.Correo(samm_web.web.f_str_sitioWeb(), samm_web.web.f_str_empresaActual())
        lbl_mensaje.Text = objMail.f_str_enviarEMail(mensaje)
    End Sub

    Protected Sub rbl_contacto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbl_contacto.SelectedIndexChanged
        ' "0" shows the contact row and hides the user row; any other value does the reverse.
        Me.tr_contacto.Visible = rbl_contacto.SelectedValue = "0"
        Me.tr_usuario.Visible = Not (rbl_contacto.SelectedValue = "0")
    End Sub
#End Region
End Class
