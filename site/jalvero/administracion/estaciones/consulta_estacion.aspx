<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.consulta_centro" %>
<html>
<head><title>Consulta de Estacion de Servicio</title></head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Consulta de Estaciones de Servicio</asp:Label></h3>
<p><asp:Label id="LUsuario" runat="server" /></p>
<table>
<tr><td>No. ES</td><td><asp:Label id="CNumEs" runat="server" /></td></tr>
<tr><td>Razon Social</td><td><asp:Label id="CRazonSocial" runat="server" /></td></tr>
<tr><td>Siglas</td><td><asp:Label id="CSiglas" runat="server" /></td></tr>
<tr><td>Direccion</td><td><asp:Label id="CDireccion" runat="server" /></td></tr>
<tr><td>Colonia</td><td><asp:Label id="CColonia" runat="server" /></td></tr>
<tr><td>Ciudad</td><td><asp:Label id="CCiudad" runat="server" /></td></tr>
<tr><td>Estado</td><td><asp:Label id="CEstado" runat="server" /></td></tr>
<tr><td>Codigo Postal</td><td><asp:Label id="CCodigoPostal" runat="server" /></td></tr>
<tr><td>RFC</td><td><asp:Label id="CRFC" runat="server" /></td></tr>
<tr><td>Telefono</td><td><asp:Label id="CTelefono" runat="server" /></td></tr>
<tr><td>Fax</td><td><asp:Label id="CFax" runat="server" /></td></tr>
<tr><td>Direccion IP</td><td><asp:Label id="CDireccionIP" runat="server" /></td></tr>
<tr><td>Puerto</td><td><asp:Label id="CPuerto" runat="server" /></td></tr>
<tr><td>Fecha Conexion</td><td><asp:Label id="CFechaConexion" runat="server" /></td></tr>
</table>
<asp:Button id="BtnCancelar" runat="server" Text="Regresar" />
</form>
</body>
</html>
