<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.Reporte_Rapido_Remoto" %>
<html>
<head><title>Reporte Rapido</title></head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server" Text="Estado de Cuenta" /></h3>
<p>Periodo: <asp:Label id="LPeriodo" runat="server" /> Emision: <asp:Label id="LFechaEmision" runat="server" /></p>
<p><asp:Label id="LRazonSocial" runat="server" /> <asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /></p>
<table>
<tr><td>Saldo Inicial</td><td><asp:Label id="LSaldoInicial" runat="server" /></td></tr>
<tr><td>Abonos</td><td><asp:Label id="LAbonos" runat="server" /></td></tr>
<tr><td>Cargos</td><td><asp:Label id="LCargos" runat="server" /></td></tr>
<tr><td>Ventas</td><td><asp:Label id="LVentas" runat="server" /></td></tr>
<tr><td>Consumos</td><td><asp:Label id="LConsumos" runat="server" /></td></tr>
<tr><td>Movimientos</td><td><asp:Label id="LMovimientos" runat="server" /></td></tr>
<tr><td>Saldo Final</td><td><asp:Label id="LSaldoFinal" runat="server" /></td></tr>
</table>
<asp:DataGrid id="DatosMovimientos" runat="server" />
</form>
</body>
</html>
