<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_controles.controles_general_unificar" %>
<asp:Label ID="lbl_origen" runat="server" />
<asp:DropDownList ID="ddl_destino" runat="server" DataTextField="repuesto" DataValueField="id" />
<asp:Button ID="btn_unificar" runat="server" Text="Unificar" />
<asp:Label ID="lbl_mensaje" runat="server" />
