<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listar_solo_facturas_adeudo" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Facturas por Adeudo</title>
<script type="text/javascript" src="/centro/facturacion/mantenimiento_facturas/facturas.js"></script>
</head>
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
<h3><asp:Label id="Titulo" runat="server">Facturas por Adeudo</asp:Label></h3>
<asp:Label id="lblEjecutar" runat="server" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:DropDownList id="Combo" runat="server" />
<asp:TextBox id="Bandera" runat="server" />
<asp:TextBox id="CNumCentro" runat="server" />
<p><asp:TextBox id="CAdeudo" runat="server" />
<asp:Button id="BtnBuscarFactura" runat="server" Text="Buscar" /></p>
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumFactura" HeaderText="Num" />
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:BoundColumn DataField="Factura" HeaderText="Factura" />
<asp:BoundColumn DataField="Siglas" HeaderText="Empresa" />
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Adeudo" HeaderText="Adeudo" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="NumUsuario" HeaderText="Usuario" />
<asp:BoundColumn DataField="Cancelada" HeaderText="Cancelada" />
<asp:BoundColumn DataField="TipoFactura" HeaderText="Tipo" />
<asp:BoundColumn DataField="NumEmpresa" HeaderText="NumEmpresa" />
<asp:BoundColumn DataField="SerieElectronica" HeaderText="Electronica" />
<asp:BoundColumn DataField="VerificadaCFD" HeaderText="CFD" />
<asp:BoundColumn DataField="VerificadaCCFD" HeaderText="CCFD" />
<asp:TemplateColumn HeaderText="Opcion"><ItemTemplate><asp:DropDownList id="COpcion" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:ButtonColumn CommandName="Delete" Text="Facturas" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
