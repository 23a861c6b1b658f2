Option Strict On
Option Explicit On

Partial Public Class controles_general_enviarmail

    '''<summary>
    '''imagenCabecera control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents imagenCabecera As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''lbl_titulo control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lbl_titulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label4 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''rblEnDonde control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents rblEnDonde As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''lbl_cont control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lbl_cont As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''rbl_contacto control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents rbl_contacto As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''lblContacto control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lblContacto As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''bum_contactos control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents bum_contactos As Global.samm_controles.controles_general_busquedaAvanzadaMultiple

    '''<summary>
    '''tr_contacto control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents tr_contacto As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblUsuario control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lblUsuario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''bum_usuarios control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents bum_usuarios As Global.samm_controles.controles_general_busquedaAvanzadaMultiple

    '''<summary>
    '''tr_usuario control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents tr_usuario As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblPara control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lblPara As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtPara control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents txtPara As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator2 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Label1 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtCC control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents txtCC As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Label3 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtAsunto control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents txtAsunto As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator1 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Label2 control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''texMensaje control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents texMensaje As Global.samm_controles.controles_general_textoAvanzado

    '''<summary>
    '''btiAceptar control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents btiAceptar As Global.controles.BotonImagen

    '''<summary>
    '''lbl_mensaje control.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo mueva la declaración del campo del archivo del diseñador al archivo de códigos subyacente.
    '''</remarks>
    Protected WithEvents lbl_mensaje As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Propiedad Profile.
    '''</summary>
    '''<remarks>
    '''Propiedad generada automáticamente.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Propiedad ApplicationInstance.
    '''</summary>
    '''<remarks>
    '''Propiedad generada automáticamente.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return CType(Me.Context.ApplicationInstance, Global.System.Web.HttpApplication)
        End Get
    End Property
End Class
