<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.alta_estacion_trabajo" %>
<html>
<head><title>Alta de Estacion de Trabajo</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Alta de Estaciones de Trabajo</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>Identificador</td><td><asp:TextBox id="CIdentificador" runat="server" MaxLength="16" />
<asp:RequiredFieldValidator id="VIdentificador" runat="server" ControlToValidate="CIdentificador" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" /></td></tr>
<tr><td>Descripcion</td><td><asp:TextBox id="CDescripcion" runat="server" MaxLength="50" />
<asp:RequiredFieldValidator id="VDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REDescripcion" runat="server" ControlToValidate="CDescripcion" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></td></tr>
<tr><td>Centro</td><td><asp:DropDownList id="CNumCentro" runat="server" AutoPostBack="true" /></td></tr>
<tr><td>Serie 1</td><td><asp:DropDownList id="CSerie1" runat="server" AutoPostBack="true" /></td></tr>
<tr><td>Serie 2</td><td><asp:DropDownList id="CSerie2" runat="server" AutoPostBack="true" /></td></tr>
</table>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" /> <asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
</form>
</body>
</html>
