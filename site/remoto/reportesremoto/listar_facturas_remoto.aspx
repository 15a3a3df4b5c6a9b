<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.mtto_facturas_remoto" %>
<html>
<head><title>Facturas</title>
<script type="text/javascript">
// The option chosen in a row's list: 89 opens the invoice.
function combo(lista, factura, serie, tipofactura, tipobusqueda, folio, empresa, pagina, centro) {
  var op = lista.value;
  lista.selectedIndex = 0;
  if (op == '89') location.href = '/centro/remoto/reportesremoto/factura_remoto.aspx?NumFactura=' + factura + '&NumSerie=' + serie;
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumCentro" runat="server" />
<asp:DropDownList id="Combo" runat="server" Visible="false">
<asp:ListItem Value="0">Opciones</asp:ListItem>
<asp:ListItem Value="89">Ver Factura</asp:ListItem>
</asp:DropDownList>
<asp:TextBox id="Bandera" runat="server" />
<p><asp:Label id="CRazonSocial" runat="server" /> <asp:Label id="CSiglas" runat="server" /> <asp:Label id="CRFC" runat="server" />
<input type="button" id="BtnCambiarEmpresa" runat="server" value="Cambiar Empresa" /></p>
<table id="Table2" runat="server"><tr><td>
<asp:DropDownList id="CNumSerie" runat="server" />
<asp:TextBox id="CFacturaInicial" runat="server" />
<asp:RequiredFieldValidator id="VFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:TextBox id="CFacturaFinal" runat="server" />
<asp:RequiredFieldValidator id="VFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" Type="Integer" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" />
<asp:CompareValidator id="CmpFacturas" runat="server" ControlToValidate="CFacturaFinal" ControlToCompare="CFacturaInicial" Operator="GreaterThanEqual" Type="Integer" ErrorMessage="*" />
<asp:Button id="BtnBuscarFactura" runat="server" Text="Buscar" />
</td></tr></table>
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumFactura" HeaderText="Num" />
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:BoundColumn DataField="Factura" HeaderText="Factura" />
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Adeudo" HeaderText="Adeudo" DataFormatString="{0:C}" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:TemplateColumn HeaderText="Opcion"><ItemTemplate><asp:DropDownList id="COpcion" runat="server" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="Cancelada" HeaderText="Cancelada" />
<asp:BoundColumn DataField="TipoFactura" HeaderText="Tipo" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
