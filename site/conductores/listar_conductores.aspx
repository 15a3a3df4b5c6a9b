<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_conductores" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Conductores</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
}
// The identifier of the driver being deleted is released: it goes back to location 0 (free).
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
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumConductor" runat="server" />
<asp:TextBox id="CNombre" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<p>Empresa: <asp:Label id="CRazonSocial" runat="server" /> (<asp:Label id="CSiglas" runat="server" />) RFC: <asp:Label id="CRFC" runat="server" />
<input type="button" id="BtnCambiarEmpresa" runat="server" value="Cambiar Empresa" /></p>
<table id="Table2" runat="server"><tr><td>
<asp:TextBox id="CBusqueda2" runat="server" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="[^']*" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" />
<asp:Button id="BtnBuscarConductor" runat="server" Text="Buscar" />
<asp:Button id="BtnAlta" runat="server" Text="Alta" CausesValidation="false" />
</td></tr></table>
<asp:DataGrid id="DatosConductor" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumConductor" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="CreditoMax" HeaderText="Credito Max" />
<asp:BoundColumn DataField="Depto" HeaderText="Depto" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
<asp:BoundColumn DataField="UnidadDeSaldo" HeaderText="Unidad" />
<asp:BoundColumn DataField="TipoSaldo" HeaderText="Tipo Saldo" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
