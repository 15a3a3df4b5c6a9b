<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.autorizacion_venta_manual2" %>
<html>
<head><title>Ventas por Autorizar</title>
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
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" /><input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" /><input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Ventas por Autorizar</asp:Label></h3>
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<asp:TextBox id="CRazonSocial" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusqueda" runat="server" />
<asp:RegularExpressionValidator id="VBusqueda" runat="server" ControlToValidate="CBusqueda" ValidationExpression="[^'<>]*" ErrorMessage="Busqueda no valida" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnNuevaVenta" runat="server" Text="Nueva Venta" CausesValidation="false" /></p>
<asp:DataGrid id="DatosVentasPorAutorizar" runat="server" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="NumVentaPorAutorizar" HeaderText="Venta" />
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Conductor" HeaderText="Conductor" />
<asp:BoundColumn DataField="Vehiculo" HeaderText="Vehiculo" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Posicion" />
<asp:BoundColumn DataField="SecDespachoD" HeaderText="Secuencia" />
<asp:ButtonColumn Text="Autorizar" CommandName="Select" />
<asp:BoundColumn DataField="SecDespacho" Visible="false" />
<asp:BoundColumn DataField="Producto" Visible="false" />
<asp:BoundColumn DataField="Precio" Visible="false" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
