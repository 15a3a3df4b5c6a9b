<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.finalizar_venta_manual" %>
<html>
<head><title>Finalizar Venta Manual</title>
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
<h3><asp:Label id="Titulo" runat="server">Finalizar Venta Manual</asp:Label></h3>
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<asp:TextBox id="CRazonSocial" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusqueda" runat="server" />
<asp:RegularExpressionValidator id="VBusqueda" runat="server" ControlToValidate="CBusqueda" ValidationExpression="[^'<>]*" ErrorMessage="Busqueda no valida" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" /></p>
<asp:DataGrid id="DatosVentasPendientes" runat="server" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="NumVentaPendiente" HeaderText="Venta" />
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Posicion" />
<asp:BoundColumn DataField="Conductor" HeaderText="Conductor" />
<asp:BoundColumn DataField="Vehiculo" HeaderText="Vehiculo" />
<asp:ButtonColumn Text="Finalizar" CommandName="Select" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
