<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_controles.controles_general_error" %>
<asp:HyperLink ID="hprRecargar" runat="server" Text="Recargar" />
<asp:HyperLink ID="hprReingresar" runat="server" Text="Reingresar" />
