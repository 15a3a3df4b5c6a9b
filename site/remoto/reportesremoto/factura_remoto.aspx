<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_remoto" %>
<html>
<head><title>Consulta de Factura</title></head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Consulta de Factura</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumFactura" runat="server" />
<asp:TextBox id="CNumSerie" runat="server" />
<p>Factura: <asp:Label id="LFactura" runat="server" /> <asp:Label id="LCancelada" runat="server" Visible="false" /></p>
<p>Empresa: <asp:Label id="LRazonSocial" runat="server" /> RFC: <asp:Label id="LRFC" runat="server" /> Emisor: <asp:Label id="LRFCGas" runat="server" /></p>
<p><asp:Label id="LDireccion" runat="server" /> <asp:Label id="LCiudad" runat="server" /></p>
<p>Electronica: <asp:Label id="LSerieE" runat="server" /> <asp:Label id="LNumFacturaE" runat="server" /> <asp:Label id="lblArchivo" runat="server" />
<asp:ImageButton id="btnPDF" runat="server" AlternateText="PDF" Visible="false" /> <asp:ImageButton id="btnXML" runat="server" AlternateText="XML" Visible="false" /></p>
<p><asp:Label id="lblArchivoPDF" runat="server" /> <asp:Label id="lblArchivoPDF0" runat="server" /> <asp:Label id="lblArchivoXML" runat="server" /> <asp:Label id="lblArchivoXML0" runat="server" /></p>
<p>Concepto: <asp:Label id="LConcepto" runat="server" /> <asp:Label id="LInfoAdicional" runat="server" /></p>
<p>Tipo de pago: <asp:Label id="LTipoPago" runat="server" /> Tipo de factura: <asp:Label id="LTipoFactura" runat="server" /></p>
<p>Emision: <asp:Label id="LFecha_Emision" runat="server" /> Real: <asp:Label id="LFecha_Real" runat="server" /> Pago: <asp:Label id="LFecha_Pago" runat="server" /></p>
<p>Monto: <asp:Label id="LMonto" runat="server" /> Pagado: <asp:Label id="LMontoPagado" runat="server" /> Adeudo: <asp:Label id="LAdeudo" runat="server" /> Usuario: <asp:Label id="LUsuarioF" runat="server" /></p>
<asp:DataGrid id="DatosPagos" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="10">
<Columns>
<asp:BoundColumn DataField="NumMov" HeaderText="Mov" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Fecha" HeaderText="Fecha" />
<asp:BoundColumn DataField="TipoMov" HeaderText="Tipo" />
<asp:BoundColumn DataField="Usuario" HeaderText="Usuario" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnCerrar" runat="server" Text="Cerrar" />
</form>
</body>
</html>
