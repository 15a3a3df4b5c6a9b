<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.selecciona_impresora" %>
<html>
<head><title>Seleccion de Serie</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Seleccion de Serie</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> Centro: <asp:Label id="CRazonSocialCentro" runat="server" /></p>
<asp:DataGrid id="DatosSeries" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="10">
<Columns>
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="NumFacturaSerie" HeaderText="Siguiente Factura" />
<asp:ButtonColumn CommandName="Edit" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnCerrar" runat="server" Text="Cerrar" />
</form>
</body>
</html>
