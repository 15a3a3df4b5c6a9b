<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_automatica" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Facturacion Automatica</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Facturacion Automatica</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" /></p>
<p>Serie: <asp:Label id="LSerie" runat="server" /> <asp:TextBox id="CNumSerie" runat="server" />
<asp:TextBox id="CDescripcionSerie" runat="server" /> Factura: <asp:TextBox id="CNumFactura" runat="server" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Dia de facturacion mensual: <asp:Label id="LDiaFacturacionMensual" runat="server" />
semanal: <asp:Label id="LDiaFacturacionSemanal" runat="server" /></p>
<p><asp:Label id="LFechaEmision" runat="server" Text="Fecha de Emision:" /> <input type="text" id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" /></p>
<p>Facturar hasta: <input type="text" id="CFechaFinal" runat="server" /> <asp:TextBox id="CHoraFinal" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="*" />
<asp:CompareValidator id="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" Type="Date" Operator="DataTypeCheck" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ValidationExpression="([01]\d|2[0-3])[0-5]\d" ErrorMessage="hhmm" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><asp:Button id="BtnBuscarFacturas" runat="server" Text="Buscar Facturas" />
<asp:Button id="BtnCancela" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:Panel id="PanelFacturas" runat="server" Visible="false">
<asp:DataGrid id="DatosFacturas" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Empresa" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Concepto" HeaderText="Concepto" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" />
<asp:TemplateColumn HeaderText="Facturar"><ItemTemplate><asp:CheckBox id="ChkFacturar" runat="server" Checked="true" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="TipoPagoDefault" HeaderText="Tipo de Pago" />
<asp:BoundColumn DataField="NumCtaPagoDefault" HeaderText="Cuenta de Pago" />
</Columns>
</asp:DataGrid>
<p><asp:Button id="BtnRealizarFacturas" runat="server" Text="Realizar Facturas" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelNo" runat="server" Visible="false"><p>No hay empresas por facturar</p></asp:Panel>
<asp:Panel id="PanelResultados" runat="server" Visible="false">
<p>Facturas realizadas</p>
<asp:ListBox id="Resultados" runat="server" />
</asp:Panel>
<asp:Label id="lblEjecutar" runat="server" />
<asp:DataGrid id="DataGridAux" runat="server" AutoGenerateColumns="false" Visible="false">
<Columns>
<asp:BoundColumn DataField="Volumen" />
<asp:BoundColumn DataField="Descripcion" />
<asp:BoundColumn DataField="Precio" />
<asp:BoundColumn DataField="Importe" />
<asp:BoundColumn DataField="IEPS" />
<asp:BoundColumn DataField="TotalIEPS" />
<asp:BoundColumn DataField="TotalIVA" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
