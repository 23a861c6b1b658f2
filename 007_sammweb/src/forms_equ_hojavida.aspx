<%@ Page Language="VB" AutoEventWireup="false" Inherits="samm_web.forms_equ_hojavida" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:Panel ID="popupinterno" runat="server" />
    </form>
</body>
</html>
