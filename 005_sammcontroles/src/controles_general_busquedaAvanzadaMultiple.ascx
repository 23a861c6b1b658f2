<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_controles.controles_general_busquedaAvanzadaMultiple" %>
<asp:TextBox ID="txt_buscar" runat="server" />
<asp:Button ID="btn_buscar" runat="server" Text="Buscar" CausesValidation="false" />
<asp:CheckBoxList ID="chl_resultados" runat="server" DataTextField="nombre" />
<asp:Button ID="btn_seleccionar" runat="server" Text="Seleccionar" CausesValidation="false" />
