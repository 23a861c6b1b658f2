<%-- Stand-in for the product's sign-in: login.aspx?usuario=<int>&empresa=<text> puts Session("id_usuario") and Session("eid"). --%>
<%@ Page Language="VB" AutoEventWireup="false" %>
<script runat="server">
Protected Overrides Sub OnLoad(e As EventArgs)
    MyBase.OnLoad(e)
    If Request.QueryString("usuario") <> "" Then Session("id_usuario") = CInt(Request.QueryString("usuario")) : Session("eid") = Request.QueryString("empresa")
End Sub
</script>
<html><body>
<form method="get">usuario <input name="usuario" /> empresa <input name="empresa" /> <button>Sign in</button></form>
<p>Signed in: <%= If(Session("id_usuario") Is Nothing, "nobody", "usuario " & Session("id_usuario") & ", empresa " & Session("eid")) %></p>
</body></html>
