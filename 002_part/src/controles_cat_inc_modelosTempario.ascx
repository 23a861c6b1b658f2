<%@ Control Language="VB" AutoEventWireup="false" Inherits="controles_cat_inc_modelosTempario" %>
<asp:GridView ID="grd_modelos" runat="server" AutoGenerateColumns="false">
    <Columns>
        <asp:BoundField DataField="modelo" />
    </Columns>
</asp:GridView>
