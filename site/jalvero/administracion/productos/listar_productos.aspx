<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_productos" %>
<html>
<head><title>Manejo de Productos</title>
<script type="text/javascript">
// Enter in the search box clicks the named button instead of submitting the form.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Manejo de Productos</asp:Label></h3>
<asp:TextBox id="CProducto" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusqueda3" runat="server" />
<asp:Button id="BtnBuscarProducto" runat="server" Text="Buscar" />
<asp:Button id="BtnAlta" runat="server" Text="Alta" /></p>
<asp:DataGrid id="DatosProducto" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="Producto" HeaderText="Producto" />
<asp:BoundColumn DataField="Codigo" HeaderText="Codigo" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
<asp:BoundColumn DataField="PrecioFact" HeaderText="Precio Facturacion" />
<asp:BoundColumn DataField="Disponibles" HeaderText="Disponibles" />
<asp:EditCommandColumn EditText="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
