<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_empresas_conductor" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Conductores</title>
<script type="text/javascript">
// Enter in a search box clicks its search button.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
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
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Conductor: <asp:TextBox id="CBusqueda2" runat="server" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="[^']*" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" />
<asp:Button id="BtnBuscarConductor" runat="server" Text="Buscar Conductor" /></p>
<p>Empresa: <asp:TextBox id="CBusqueda" runat="server" />
<asp:RegularExpressionValidator id="RERazonSocial" runat="server" ControlToValidate="CBusqueda" ValidationExpression="[^']*" ErrorMessage="*" />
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
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
