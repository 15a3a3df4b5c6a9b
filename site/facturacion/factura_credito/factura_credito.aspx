<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_credito" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Factura Credito</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Factura Credito</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" />
<asp:TextBox id="CDesglosarIEPSFE" runat="server" Text="0" /></p>
<p>Serie: <asp:TextBox id="CNumSerie" runat="server" /> <asp:TextBox id="CDescripcionSerie" runat="server" />
<asp:TextBox id="CNumFormatoFactura" runat="server" /> Factura: <asp:TextBox id="CNumFactura" runat="server" />
<asp:Label id="LNumFactura" runat="server" />
<asp:LinkButton id="LinkCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> <asp:Label id="LRazonSocial" runat="server" />
<asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /> <asp:Label id="LDireccion" runat="server" /></p>
<p><asp:TextBox id="ProductosSql" runat="server" /> <asp:TextBox id="DeptosSql" runat="server" />
<asp:TextBox id="EstacionesSQL" runat="server" /></p>
<p><asp:Label id="LFechaEmision" runat="server" Text="Fecha de Emision:" /> <input type="text" id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" />
<asp:Button id="BtnOcultar" runat="server" Text="Ocultar" CausesValidation="false" /></p>
<p>Desde: <input type="text" id="CFechaInicial" runat="server" /> <asp:TextBox id="CHoraInicial" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="*" />
<asp:CompareValidator id="REFechaInicial" runat="server" ControlToValidate="CFechaInicial" Type="Date" Operator="DataTypeCheck" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REHoraInicial" runat="server" ControlToValidate="CHoraInicial" ValidationExpression="([01]\d|2[0-3])[0-5]\d" ErrorMessage="hhmm" /></p>
<p>Hasta: <input type="text" id="CFechaFinal" runat="server" /> <asp:TextBox id="CHoraFinal" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="*" />
<asp:CompareValidator id="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" Type="Date" Operator="DataTypeCheck" ErrorMessage="*" />
<asp:RequiredFieldValidator id="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ValidationExpression="([01]\d|2[0-3])[0-5]\d" ErrorMessage="hhmm" />
<asp:CompareValidator id="CompareValidator1" runat="server" ControlToValidate="CFechaFinal" ControlToCompare="CFechaInicial" Type="Date" Operator="GreaterThanEqual" ErrorMessage="La fecha final es anterior a la inicial" /></p>
<p><asp:CheckBox id="ChkCargosAbonos" runat="server" Text="Facturar Cargos y Abonos" AutoPostBack="true" /></p>
<p><asp:CheckBox id="chkEstaciones" runat="server" Text="Todas las Estaciones" Checked="true" AutoPostBack="true" /></p>
<asp:Panel id="PanelEstaciones" runat="server" Visible="false"><asp:ListBox id="Estaciones" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:CheckBox id="ChkDeptos" runat="server" Text="Todos los Departamentos" Checked="true" AutoPostBack="true" /></p>
<asp:Panel id="PanelDeptos" runat="server" Visible="false"><asp:ListBox id="Deptos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:CheckBox id="ChkProductos" runat="server" Text="Todos los Productos" Checked="true" AutoPostBack="true" /></p>
<asp:Panel id="PanelProductos" runat="server" Visible="false"><asp:ListBox id="Productos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:Panel id="PanelFactura" runat="server" Visible="false">
<asp:DataGrid id="DatosFactura" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
<asp:BoundColumn DataField="Importe" HeaderText="Importe" />
<asp:BoundColumn DataField="PrecioDesglosado" HeaderText="Precio sin IVA" />
<asp:BoundColumn DataField="ImporteDesglosado" HeaderText="Importe sin IVA" />
<asp:BoundColumn DataField="IEPS" HeaderText="IEPS" />
<asp:BoundColumn DataField="TotalIEPS" HeaderText="Total IEPS" />
<asp:BoundColumn DataField="TotalIVA" HeaderText="Total IVA" />
</Columns>
</asp:DataGrid>
<p><asp:HyperLink id="LinkReporte" runat="server" Target="_blank" Text="Ver Movimientos" /></p>
<p>Subtotal: <asp:Label id="LSubtotal" runat="server" /> IVA: <asp:Label id="LIVA" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
<p><asp:CheckBox id="chkDesglosarIVA" runat="server" Text="Desglosar IVA" Checked="true" AutoPostBack="true" />
<asp:CheckBox id="chkAjustarVolumen" runat="server" Text="Ajustar Volumen al Precio" /></p>
<p>Monto: <asp:TextBox id="CMonto" runat="server" />
<asp:RangeValidator id="REMonto" runat="server" ControlToValidate="CMonto" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" AutoPostBack="true" />
<asp:Label id="lblNumCtaPago" runat="server" Text="Cuenta de Pago:" /> <asp:TextBox id="txtNumCtaPago" runat="server" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="txtNumCtaPago" ValidationExpression="[0-9]*" ErrorMessage="*" /></p>
<p>Informacion Adicional: <asp:TextBox id="CInfoAdicional" runat="server" TextMode="MultiLine" />
<asp:CheckBox id="ChkComentarios" runat="server" Text="Solo Comentarios como Concepto" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><asp:Button id="BtnRealizarFactura" runat="server" Text="Realizar Factura" /></p>
</asp:Panel>
</form>
</body>
</html>
