<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.consulta_usuario" %>
<html>
<head><title>Consulta de Usuario</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" Text="Consulta de Usuario" /></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>Identificador</td><td><asp:Label id="CIdentificador" runat="server" /></td><td>Estado Operaci&oacute;n</td><td><asp:Label id="CEstadoOper" runat="server" /></td></tr>
<tr><td>Nombre</td><td><asp:Label id="CNombre" runat="server" /></td><td>Nombre Corto</td><td><asp:Label id="CSobreNombre" runat="server" /></td></tr>
</table>
<input type="button" id="BtnOpcionesAutorizadas" runat="server" value="Opciones Autorizadas" />
<asp:Button id="BtnCancelar" runat="server" Text="Regresar" />
<br />
<asp:ListBox id="OpcionesAut" runat="server" Rows="15" />
</form>
</body>
</html>
