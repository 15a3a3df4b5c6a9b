<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.estaciones_disponibles" %>
<html>
<head><title>Estaciones Disponibles</title></head>
<body id="Cuerpo" runat="server">
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" /><input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" /><input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Estaciones Disponibles</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CNumEs" runat="server" Visible="false" />
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:DataGrid id="DatosEmpresa" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="DirIPConexion" HeaderText="Direccion IP" />
<asp:ButtonColumn Text="Entrar" CommandName="Select" />
<asp:TemplateColumn HeaderText="Estado"><ItemTemplate></ItemTemplate></asp:TemplateColumn>
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
