<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.cancelar_pago_facturas" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Cancelar Pagos a Facturas</title></head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Cancelar Pagos a Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumFactura" runat="server" />
<asp:TextBox id="CNumSerie" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<asp:TextBox id="CNumMov" runat="server" />
<p>Factura: <asp:Label id="LFactura" runat="server" /> <asp:Label id="LCancelada" runat="server" Visible="false" /></p>
<p>Empresa: <asp:Label id="LRazonSocial" runat="server" /> RFC: <asp:Label id="LRFC" runat="server" /></p>
<p><asp:Label id="LDireccion" runat="server" /> <asp:Label id="LCiudad" runat="server" /></p>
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
<asp:ButtonColumn CommandName="Delete" Text="Cancelar" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnCerrar" runat="server" Text="Cerrar" />
</form>
</body>
</html>
