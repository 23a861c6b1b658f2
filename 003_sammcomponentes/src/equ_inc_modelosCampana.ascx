<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_componentes.forms_equ_inc_modelosCampana" %>
<%@ Register TagPrefix="uc" TagName="modelosTempario" Src="~/002_part/src/controles_cat_inc_modelosTempario.ascx" %>
<uc:modelosTempario ID="inc_modelosTempario" runat="server" />
