<%@ Page Language="VB" AutoEventWireup="false" Inherits="samm_mobile.mob_app_sols" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:HyperLink ID="HyperLink1" runat="server" />
        <asp:CheckBox ID="chb_verTodas" runat="server" AutoPostBack="true" />
        <asp:GridView ID="grvSolicitudes" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="10">
            <Columns>
                <asp:BoundField DataField="prefijo" />
                <asp:BoundField DataField="numero" />
                <asp:BoundField DataField="Cliente" />
                <asp:BoundField DataField="Equipo" />
                <asp:BoundField DataField="prefijo_OT" />
            </Columns>
        </asp:GridView>
    </form>
</body>
</html>
