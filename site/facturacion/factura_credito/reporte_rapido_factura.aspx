<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.reporte_rapido_factura" %>
<html>
<head><title>Movimientos por Facturar</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Movimientos por Facturar</asp:Label></h3>
<p>Periodo: <asp:Label id="LPeriodo" runat="server" /> Emitido: <asp:Label id="LFechaEmision" runat="server" /></p>
<p><asp:Label id="LRazonSocial" runat="server" /> <asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /></p>
<asp:RadioButtonList id="rbOrden" runat="server" AutoPostBack="true" RepeatDirection="Horizontal">
<asp:ListItem Value="1">Por Estacion</asp:ListItem>
<asp:ListItem Value="2" Selected="True">Por Fecha</asp:ListItem>
</asp:RadioButtonList>
<asp:DataGrid id="DatosFactura" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumMov" HeaderText="Folio" />
<asp:BoundColumn DataField="Fecha" HeaderText="Fecha" />
<asp:BoundColumn DataField="CodAut" HeaderText="Autorizacion" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Pos" />
<asp:BoundColumn DataField="TipoMov" HeaderText="Tipo" />
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="Estacion" HeaderText="Siglas" />
<asp:BoundColumn DataField="TM" HeaderText="TM" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Conductor" HeaderText="Conductor" />
<asp:BoundColumn DataField="Vehiculo" HeaderText="Vehiculo" />
<asp:BoundColumn DataField="Producto" HeaderText="Producto" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" />
<asp:BoundColumn DataField="MontoAut" HeaderText="Autorizado" />
<asp:BoundColumn DataField="FechaFact" HeaderText="Fecha Fact" />
</Columns>
</asp:DataGrid>
<p>Ventas: <asp:Label id="LTVentas" runat="server" /> Cargos: <asp:Label id="LTCargos" runat="server" />
Abonos: <asp:Label id="LTAbonos" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
</form>
</body>
</html>
