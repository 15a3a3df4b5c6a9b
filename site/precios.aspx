<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.precios" %>
<html>
<head><title>Precios</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p><asp:Label id="LUsuario" runat="server" /></p>
<asp:DataGrid id="DatosProductos" runat="server" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" />
</form>
</body>
</html>
