<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_usuarios" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Usuarios</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
}
// The identifier of the user being deleted is released: it goes back to location 0 (free).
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
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CNombre" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuarioMaster" runat="server" Visible="false" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CBusqueda2" runat="server" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="[^']*" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" />
<asp:Button id="BtnBuscarUsuario" runat="server" Text="Buscar" />
<asp:Button id="BtnAlta" runat="server" Text="Alta" CausesValidation="false" />
<asp:DataGrid id="DatosUsuario" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumUsuario" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="Nombre Corto" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
<asp:BoundColumn DataField="Identificador" HeaderText="Identificador" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
