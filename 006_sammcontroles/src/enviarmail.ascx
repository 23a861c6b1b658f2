<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_controles.controles_general_enviarmail" %>
<%@ Register TagPrefix="uc" TagName="busquedaAvanzadaMultiple" Src="~/005_sammcontroles/src/controles_general_busquedaAvanzadaMultiple.ascx" %>
<%@ Register TagPrefix="uc" TagName="textoAvanzado" Src="~/005_sammcontroles/src/controles_general_textoAvanzado.ascx" %>
<%@ Register TagPrefix="controles" Namespace="controles" Assembly="App" %>
<h1><asp:Label ID="lbl_titulo" runat="server" /></h1>
<table>
    <tr><td>Agregar en</td><td>
        <asp:RadioButtonList ID="rblEnDonde" runat="server" RepeatDirection="Horizontal">
            <asp:ListItem Value="para" Selected="True">Para</asp:ListItem>
            <asp:ListItem Value="cc">CC</asp:ListItem>
        </asp:RadioButtonList></td></tr>
    <tr><td><asp:Label ID="lbl_cont" runat="server" Text="Buscar" /></td><td>
        <asp:RadioButtonList ID="rbl_contacto" runat="server" AutoPostBack="true" RepeatDirection="Horizontal">
            <asp:ListItem Value="0">Contactos</asp:ListItem>
            <asp:ListItem Value="1" Selected="True">Usuarios</asp:ListItem>
        </asp:RadioButtonList></td></tr>
    <tr id="tr_contacto" runat="server"><td>Contactos</td><td>
        <uc:busquedaAvanzadaMultiple ID="bum_contactos" runat="server" a_str_tabla="ter_contacto" /></td></tr>
    <tr id="tr_usuario" runat="server"><td>Usuarios</td><td>
        <uc:busquedaAvanzadaMultiple ID="bum_usuarios" runat="server" a_str_tabla="view_seg_usuario" /></td></tr>
    <tr><td>Para</td><td>
        <asp:TextBox ID="txtPara" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtPara" ErrorMessage="*" /></td></tr>
    <tr><td>CC</td><td><asp:TextBox ID="txtCC" runat="server" /></td></tr>
    <tr><td>Asunto</td><td><asp:TextBox ID="txtAsunto" runat="server" /></td></tr>
    <tr><td>Mensaje</td><td><uc:textoAvanzado ID="texMensaje" runat="server" /></td></tr>
</table>
<controles:BotonImagen ID="btiAceptar" runat="server" AlternateText="Aceptar" />
<asp:Label ID="lbl_mensaje" runat="server" />
