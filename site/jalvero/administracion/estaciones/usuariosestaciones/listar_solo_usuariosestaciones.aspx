<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_solo_usuariosestaciones" %>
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
<p>Usuario: <asp:TextBox id="CBusqueda2" runat="server" /> <asp:Button id="BtnBuscarUsuario" runat="server" Text="Buscar" /> <asp:Button id="BtnAlta" runat="server" Text="Alta" CausesValidation="false" /></p>
<asp:DataGrid id="DatosUsuario" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumUsuarioRemoto" HeaderText="No." />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="Sobrenombre" />
<asp:ButtonColumn CommandName="Delete" DataTextField="Siglas" HeaderText="Estacion" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
<asp:BoundColumn DataField="NumEs" HeaderText="No. ES" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
