<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_ventas_autorizadas" %>
<html>
<head><title>Ventas Manuales Autorizadas</title></head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Ventas Manuales Autorizadas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:DataGrid id="DatosVenta" runat="server" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="NumVentaPendiente" HeaderText="Venta" />
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Posicion" />
<asp:ButtonColumn Text="Ver" CommandName="Ver" />
<asp:BoundColumn DataField="NumVentaPorAutorizar" HeaderText="Solicitud" />
</Columns>
</asp:DataGrid>
<p><asp:Button id="BtnActualizar" runat="server" Text="Actualizar" /></p>
</form>
</body>
</html>
