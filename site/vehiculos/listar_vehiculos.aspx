<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_vehiculos" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Vehiculos</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
}
// The identifier of the vehicle being deleted is released: it goes back to location 0 (free).
function cambio_identificador(anterior, identificador, localizacion) {
  if (anterior != identificador) localizacion.value = 0;
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="CLocalizacion" runat="server" />
<input type="hidden" id="Avance" runat="server" />
<asp:HiddenField id="hdnOperacion" runat="server" />
<asp:TextBox id="CNumVehiculo" runat="server" />
<asp:TextBox id="CDescripcion" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<table id="Table2" runat="server">
<tr><td>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /></td>
<td><asp:Label id="CRazonSocial" runat="server" /></td>
<td><asp:Label id="CSiglas" runat="server" /></td>
<td><asp:Label id="CRFC" runat="server" /></td>
<td><input type="button" id="BtnCambiarEmpresa" value="Cambiar Empresa" runat="server" /></td></tr>
</table>
<p><asp:TextBox id="CBusqueda2" runat="server" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" />
<asp:Button id="BtnBuscarVehiculo" runat="server" Text="Buscar" />
<asp:Button id="BtnAlta" runat="server" Text="Alta" /></p>
<asp:DataGrid id="DatosVehiculo" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumVehiculo" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="Placas" HeaderText="Placas" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="CreditoMax" HeaderText="Presupuesto" />
<asp:BoundColumn DataField="Depto" HeaderText="Depto" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="UnidadDeSaldo" HeaderText="Unidad" />
<asp:BoundColumn DataField="TipoSaldo" HeaderText="Tipo Saldo" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
