<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_empresas" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Empresas</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.returnValue = false; document.getElementById(boton).click(); }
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
<input type="hidden" id="Avance" runat="server" />
<asp:HiddenField id="hdnOperacion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CRazonSocial" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<p><asp:TextBox id="CBusqueda" runat="server" />
<asp:RegularExpressionValidator id="VBusqueda" runat="server" ControlToValidate="CBusqueda" ValidationExpression="[^']*" ErrorMessage="*" />
<asp:CheckBox id="Esporadicos" runat="server" Text="Esporadicos" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnAlta" runat="server" Text="Alta" CausesValidation="false" /></p>
<asp:DataGrid id="DatosEmpresa" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="TipoEmpresa" HeaderText="Tipo" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="RFC" HeaderText="RFC" />
<asp:BoundColumn DataField="Saldo" HeaderText="Saldo" DataFormatString="{0:C}" />
<asp:ButtonColumn CommandName="Delete" Text="Movimientos" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
<asp:BoundColumn DataField="NumVehiculos" HeaderText="Vehiculos" />
<asp:BoundColumn DataField="NumConductores" HeaderText="Conductores" />
<asp:BoundColumn DataField="FechaUltCargo" HeaderText="Ult. Cargo" DataFormatString="{0:d}" />
<asp:BoundColumn DataField="FechaUltAbono" HeaderText="Ult. Abono" DataFormatString="{0:d}" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
