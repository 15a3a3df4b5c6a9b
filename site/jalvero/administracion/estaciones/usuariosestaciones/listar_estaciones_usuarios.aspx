<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_estaciones_usuarios" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Usuarios de Estaciones de Servicio</title>
</head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p><asp:Label id="LUsuario" runat="server" /></p>
<p>Estacion: <asp:TextBox id="CBusqueda" runat="server" /> <asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:RegularExpressionValidator id="RERazonSocial" runat="server" ControlToValidate="CBusqueda" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></p>
<p>Usuario: <asp:TextBox id="CBusqueda2" runat="server" /> <asp:Button id="BtnBuscarUsuario" runat="server" Text="Buscar Usuario" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></p>
<asp:DataGrid id="DatosEstacion" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumEs" HeaderText="No. ES" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="DireccionIP" HeaderText="Direccion IP" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
