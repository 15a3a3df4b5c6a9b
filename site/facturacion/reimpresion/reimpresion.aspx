<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.reimpresion_facturas" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>ReImpresion de Facturas</title></head>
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
<asp:Label id="lblEjecutar" runat="server" />
<h3><asp:Label id="Titulo" runat="server">ReImpresion de Facturas</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CIVA" runat="server" Visible="false" />
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CNumFactura" runat="server" Visible="false" />
<asp:TextBox id="CNumSerie" runat="server" Visible="false" />
<asp:TextBox id="CDescripcionSerie" runat="server" Visible="false" />
<p>Serie: <asp:DropDownList id="CSerie" runat="server" />
De <asp:TextBox id="CFacturaInicial" runat="server" />
<asp:RequiredFieldValidator id="VFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaInicial" runat="server" ControlToValidate="CFacturaInicial" Type="Integer" MinimumValue="0" MaximumValue="2147483647" ErrorMessage="*" />
a <asp:TextBox id="CFacturaFinal" runat="server" />
<asp:RequiredFieldValidator id="VFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" ErrorMessage="*" />
<asp:RangeValidator id="REFacturaFinal" runat="server" ControlToValidate="CFacturaFinal" Type="Integer" MinimumValue="0" MaximumValue="2147483647" ErrorMessage="*" />
<asp:CompareValidator id="CmpFacturas" runat="server" ControlToValidate="CFacturaFinal" ControlToCompare="CFacturaInicial" Operator="GreaterThanEqual" Type="Integer" ErrorMessage="*" />
<asp:Button id="BtnBuscarFacturas" runat="server" Text="Buscar" />
<asp:Button id="BtnCancela" runat="server" Text="Cancelar" CausesValidation="false" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<asp:Panel id="PanelFacturas" runat="server" Visible="false">
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumFactura" HeaderText="Numero" />
<asp:BoundColumn DataField="NumSerie" HeaderText="Serie" />
<asp:BoundColumn DataField="Factura" HeaderText="Factura" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:C}" />
<asp:TemplateColumn HeaderText="Imprimir"><ItemTemplate><asp:CheckBox id="ChkFacturar" runat="server" /></ItemTemplate></asp:TemplateColumn>
</Columns>
</asp:DataGrid>
<asp:Button id="BtnRealizarFacturas" runat="server" Text="Imprimir Facturas" CausesValidation="false" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" CausesValidation="false" />
</asp:Panel>
</form>
</body>
</html>
