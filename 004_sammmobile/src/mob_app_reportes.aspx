<%@ Page Language="VB" AutoEventWireup="false" Inherits="samm_mobile.mob_app_reportes" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:HyperLink ID="HyperLink1" runat="server" />
        <asp:HyperLink ID="HyperLink2" runat="server" />
        <asp:GridView ID="grd_trabajos" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="fecha" />
                <asp:BoundField DataField="numero" />
                <asp:BoundField DataField="duracion" />
                <asp:BoundField DataField="horasHombre" />
                <asp:BoundField DataField="trabajos" />
                <asp:BoundField DataField="tecnicos" HtmlEncode="false" />
                <asp:BoundField DataField="fallas" HtmlEncode="false" />
                <asp:BoundField DataField="actividades" HtmlEncode="false" />
            </Columns>
        </asp:GridView>
    </form>
</body>
</html>
