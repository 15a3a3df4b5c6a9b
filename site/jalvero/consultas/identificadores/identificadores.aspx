<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.identificadores" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Identificadores</title></head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" Text="Busqueda de Identificadores" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p><asp:TextBox id="CBusquedaIden" runat="server" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnBuscarEnCentrosSelvoto" runat="server" Text="Buscar en Estaciones" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" /></p>
<asp:Panel id="Panel" runat="server" Visible="false">
<p><asp:Label id="Datos" runat="server" /></p>
<p>Identificador: <asp:Label id="LIdentificador" runat="server" /></p>
<p><asp:Label id="NombreDescripcion" runat="server" Text="Nombre: " /><asp:Label id="LNombre" runat="server" /></p>
<p><asp:Label id="SobrePlacas" runat="server" Text="SobreNombre: " /><asp:Label id="LSobreNombre" runat="server" /></p>
<p>Estado: <asp:Label id="LEstadoOper" runat="server" /></p>
</asp:Panel>
<asp:Panel id="PanelEmpresa" runat="server" Visible="false">
<p>Razon Social: <asp:Label id="LRazonSocial" runat="server" /></p>
<p>Siglas: <asp:Label id="LSiglas" runat="server" /></p>
<p>Estado: <asp:Label id="LEstadoOperEmp" runat="server" /></p>
</asp:Panel>
<asp:Panel id="PanelCentros" runat="server" Visible="false">
<asp:Label id="Label1" runat="server" Text="Estaciones" />
<asp:DataGrid id="DatosEstaciones" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumEs" HeaderText="No. ES" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:TemplateColumn HeaderText="Gasolinera" />
<asp:TemplateColumn HeaderText="Centro" />
<asp:BoundColumn DataField="DirIPConexion" HeaderText="Direccion IP" />
</Columns>
</asp:DataGrid>
</asp:Panel>
</form>
</body>
</html>
