<%@ Page Language="VB" AutoEventWireup="false" Inherits="forms_componente" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:PlaceHolder ID="plh_control" runat="server" />
    </form>
</body>
</html>
