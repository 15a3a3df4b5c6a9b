<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.alta_usuariosestaciones" %>
<html>
<head><title>Alta de Usuario de Estacion de Servicio</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Alta de Usuario de Estacion de Servicio</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>Nombre</td><td><asp:TextBox id="CNombre" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VNombre" runat="server" ControlToValidate="CNombre" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RENombre" runat="server" ControlToValidate="CNombre" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Estacion</td><td><asp:DropDownList id="CNumEs" runat="server" DataTextField="Siglas" DataValueField="NumEs" /></td></tr>
<tr><td>Sobrenombre</td><td><asp:TextBox id="CSobreNombre" runat="server" MaxLength="20" />
<asp:RequiredFieldValidator id="VSobreNombre" runat="server" ControlToValidate="CSobreNombre" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RESobreNombre" runat="server" ControlToValidate="CSobreNombre" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Estado</td><td><asp:DropDownList id="CEstadoOper" runat="server" DataTextField="Descripcion" DataValueField="EstadoOper" /></td></tr>
<tr><td>Codigo de Acceso</td><td><asp:TextBox id="CCodAccesoRem" runat="server" MaxLength="20" />
<asp:RequiredFieldValidator id="RCodAccesoRem" runat="server" ControlToValidate="CCodAccesoRem" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VCodAccesoRem" runat="server" ControlToValidate="CCodAccesoRem" ValidationExpression="\w*" ErrorMessage="Error" /></td></tr>
<tr><td>Permisos</td><td><asp:CheckBoxList id="ChkPermisos" runat="server">
<asp:ListItem Value="Reportes">Reportes</asp:ListItem>
<asp:ListItem Value="VentasManuales">Ventas Manuales</asp:ListItem>
</asp:CheckBoxList></td></tr>
</table>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
</form>
</body>
</html>
