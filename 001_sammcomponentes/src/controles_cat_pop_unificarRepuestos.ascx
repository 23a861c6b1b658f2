<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_componentes.controles_cat_pop_unificarRepuestos" %>
<%@ Register TagPrefix="uc" TagName="unificar" Src="~/005_sammcontroles/src/controles_general_unificar.ascx" %>
<uc:unificar ID="uni_unificar" runat="server" />
