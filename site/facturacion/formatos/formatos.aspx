<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.formatos" %>
<html>
<head><title>Formatos de Factura</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Formatos de Factura</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="LRazonSocialCentro" runat="server" /></p>
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:DataGrid id="DatosFormatos" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumFormatoFactura" HeaderText="Num" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Siglas" HeaderText="Centro" />
<asp:BoundColumn DataField="NumArtFact" HeaderText="Articulos" />
<asp:BoundColumn DataField="Inicio" HeaderText="Inicio" />
<asp:ButtonColumn CommandName="Edit" Text="Modificar" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnAlta" runat="server" Text="Alta" />
<asp:Button id="BtnCerrar" runat="server" Text="Cerrar" />
</form>
</body>
</html>
