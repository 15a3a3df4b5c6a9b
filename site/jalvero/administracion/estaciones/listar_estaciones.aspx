<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_centros" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Estaciones de Servicio</title>
<script type="text/javascript">
function submitbuscar(boton) {
  if (window.event && window.event.keyCode == 13) { window.event.preventDefault(); document.getElementById(boton).click(); }
}
</script>
</head>
<body>
<form id="forma" name="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="Avance" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<asp:TextBox id="CNumEstacion" runat="server" Visible="false" />
<asp:TextBox id="CRazonSocial" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusqueda" runat="server" /> <asp:Button id="BtnBuscar" runat="server" Text="Buscar" /> <asp:Button id="BtnAlta" runat="server" Text="Alta" /></p>
<asp:DataGrid id="DatosEstaciones" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumEs" HeaderText="No. ES" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="DireccionIP" HeaderText="Direccion IP" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
<asp:BoundColumn DataField="FechaConexion" HeaderText="Fecha Conexion" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
