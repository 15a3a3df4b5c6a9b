<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_alta_vehiculo" %>
<html>
<head><title>Alta de Vehiculos</title>
<script type="text/javascript">
// Enter in the search box clicks the search button.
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
<h3><asp:Label id="Titulo" runat="server" Text="Selecci&oacute;n de Empresas para Alta de Vehiculos" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusqueda" runat="server" />
<asp:CheckBox id="Esporadicos" runat="server" Text="Esporadicos" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" /></p>
<asp:DataGrid id="DatosEmpresa" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="TipoEmpresa" HeaderText="Tipo" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="RFC" HeaderText="RFC" />
<asp:BoundColumn DataField="Saldo" HeaderText="Saldo" DataFormatString="{0:C}" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
