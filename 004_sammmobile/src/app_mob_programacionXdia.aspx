<%@ Page Language="VB" AutoEventWireup="false" Inherits="samm_mobile.mob_app_programacionXdia" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:HyperLink ID="lnk_menu" runat="server" />
        <asp:HyperLink ID="lnk_programacion" runat="server" NavigateUrl="app_mob_programacionXdia.aspx" />
        <asp:Label ID="lbl_fecha" runat="server" />
        <asp:GridView ID="grv_programacion" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="nombre" />
                <asp:BoundField DataField="cargo" />
                <asp:BoundField DataField="prefijo" />
                <asp:BoundField DataField="equipo" />
                <asp:BoundField DataField="tercero" />
                <asp:BoundField DataField="ini" />
                <asp:BoundField DataField="fin" />
                <asp:BoundField DataField="comentario" />
            </Columns>
        </asp:GridView>
        <asp:Label ID="lbl_nodisp" runat="server" />
        <asp:GridView ID="grd_noDisponibilidades" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="ini" />
                <asp:BoundField DataField="fin" />
                <asp:BoundField DataField="motivo" />
                <asp:BoundField DataField="notas" />
            </Columns>
        </asp:GridView>
    </form>
</body>
</html>
