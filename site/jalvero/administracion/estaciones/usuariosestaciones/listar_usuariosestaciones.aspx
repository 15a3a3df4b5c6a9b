<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_usuariosestaciones" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Usuarios de Estaciones de Servicio</title>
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
<input type="hidden" id="Avance" runat="server" /><asp:HiddenField id="hdnOperacion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<asp:TextBox id="CNumEs" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuarioRemoto" runat="server" Visible="false" />
<asp:TextBox id="CNombre" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p><asp:Label id="LUsuario" runat="server" /></p>
<p>Estacion: <asp:Label id="CRazonSocial" runat="server" /> <asp:Label id="CSiglas" runat="server" /> RFC: <asp:Label id="CRFC" runat="server" />
<input type="button" id="BtnCambiarEstacion" runat="server" value="Cambiar Estacion" /></p>
<p>Usuario: <asp:TextBox id="CBusqueda2" runat="server" /> <asp:Button id="BtnBuscarUsuario" runat="server" Text="Buscar" /> <asp:Button id="BtnAlta" runat="server" Text="Alta" CausesValidation="false" />
<asp:RegularExpressionValidator id="REBusqueda2" runat="server" ControlToValidate="CBusqueda2" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*" ErrorMessage="Error" /></p>
<asp:DataGrid id="DatosUsuario" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumUsuarioRemoto" HeaderText="No." />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="Sobrenombre" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="NumEs" HeaderText="No. ES" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
