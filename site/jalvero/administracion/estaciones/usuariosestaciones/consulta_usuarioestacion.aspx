<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.consulta_usuarioestacion" %>
<html>
<head><title>Consulta de Usuario de Estacion de Servicio</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Consulta de Usuario de Estacion de Servicio</asp:Label></h3>
<asp:TextBox id="CNumUsuarioRemoto" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>Nombre</td><td><asp:Label id="LNombre" runat="server" /></td></tr>
<tr><td>Estacion</td><td><asp:Label id="LNumEs" runat="server" /></td></tr>
<tr><td>Sobrenombre</td><td><asp:Label id="LSobreNombre" runat="server" /></td></tr>
<tr><td>Estado</td><td><asp:Label id="LEstadoOper" runat="server" /></td></tr>
<tr><td>Codigo de Acceso</td><td><asp:Label id="LCodAccesoRem" runat="server" /></td></tr>
<tr><td>Permisos</td><td><asp:CheckBoxList id="ChkPermisos" runat="server" Enabled="false">
<asp:ListItem Value="Reportes">Reportes</asp:ListItem>
<asp:ListItem Value="VentasManuales">Ventas Manuales</asp:ListItem>
</asp:CheckBoxList></td></tr>
</table>
</form>
</body>
</html>
