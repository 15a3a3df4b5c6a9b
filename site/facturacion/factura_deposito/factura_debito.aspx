<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_debito" EnableEventValidation="false" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<%@ Register TagPrefix="btn" Namespace="BtnCADISA" Assembly="BtnCADISA" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Factura Debito</title>
<script type="text/javascript">
// Moves the chosen payments from one list to the other.
function pasar(de, a) {
    var o = document.getElementById(de), d = document.getElementById(a);
    for (var i = o.options.length - 1; i >= 0; i--)
        if (o.options[i].selected) d.appendChild(o.options[i]);
}
// Marks every payment of the list, so that all of them are posted.
function marcarTodos(lista) {
    var l = document.getElementById(lista);
    for (var i = 0; i < l.options.length; i++) l.options[i].selected = true;
}
</script>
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
<input type="hidden" id="submi" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Factura Debito</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Estacion: <asp:TextBox id="CNumEs" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" /></p>
<p>Serie: <asp:TextBox id="CNumSerie" runat="server" /> <asp:TextBox id="CDescripcionSerie" runat="server" />
<asp:TextBox id="CNumFormatoFactura" runat="server" /> Factura: <asp:TextBox id="CNumFactura" runat="server" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> <asp:Label id="LRazonSocial" runat="server" />
<asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /> <asp:Label id="LDireccion" runat="server" /></p>
<p><asp:TextBox id="ProductosSql" runat="server" /> <asp:TextBox id="DeptosSql" runat="server" />
<asp:TextBox id="NumMovsPagos" runat="server" /> <asp:TextBox id="CTickets" runat="server" />
<asp:TextBox id="CTipoMovimiento" runat="server" /> <asp:TextBox id="CMontoAjuste" runat="server" />
<asp:TextBox id="CFechaPagoFactura" runat="server" /></p>
<asp:Panel id="PanelSeleccionaPago" runat="server">
<p>Pagos: <select id="PagosDisp" runat="server" multiple="true" size="6"></select>
<input type="button" value="&gt;&gt;" onclick="pasar('PagosDisp', 'PagosAut')" />
<input type="button" value="&lt;&lt;" onclick="pasar('PagosAut', 'PagosDisp')" />
<select id="PagosAut" runat="server" multiple="true" size="6"></select>
<asp:RequiredFieldValidator id="RequiredFieldValidator1" runat="server" ControlToValidate="PagosAut" ErrorMessage="*" />
<asp:Button id="BtnBuscarPagos" runat="server" Text="Buscar Pagos" OnClientClick="marcarTodos('PagosAut')" /></p>
</asp:Panel>
<asp:Panel id="PanelPago" runat="server" Visible="false">
<asp:DataGrid id="DatosPagos" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="NumMov" HeaderText="Mov" />
<asp:BoundColumn DataField="Fecha" HeaderText="Fecha" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Importe" HeaderText="Importe" />
<asp:BoundColumn DataField="TipoMov" HeaderText="Tipo" />
</Columns>
</asp:DataGrid>
<p>Total Pagos: <asp:Label id="LTotalPagos" runat="server" />
<asp:Button id="BtnBuscarOtrosPagos" runat="server" Text="Otros Pagos" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelBusquedaMovimientos" runat="server" Visible="false">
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
<asp:CheckBox id="chkEstaciones" runat="server" Text="Todas las Estaciones" Checked="true" Visible="false" />
<asp:Panel id="PanelEstaciones" runat="server" Visible="false"><asp:ListBox id="Estaciones" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:CheckBox id="ChkDeptos" runat="server" Text="Todos los Departamentos" Checked="true" AutoPostBack="true" /></p>
<asp:Panel id="PanelDeptos" runat="server" Visible="false"><asp:ListBox id="Deptos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:CheckBox id="ChkProductos" runat="server" Text="Todos los Productos" Checked="true" AutoPostBack="true" /></p>
<asp:Panel id="PanelProductos" runat="server" Visible="false"><asp:ListBox id="Productos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:Button id="BtnAceptar" runat="server" Text="Buscar Movimientos" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:DataGrid id="DatosTicketsFacturar" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:TemplateColumn HeaderText="Facturar"><ItemTemplate><asp:CheckBox id="ChkFacturar" runat="server" Checked="true" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="NumMov" HeaderText="Mov" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Pos" />
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" />
<asp:BoundColumn DataField="Fecha" HeaderText="Fecha" />
<asp:BoundColumn DataField="Despachador" HeaderText="Despachador" />
<asp:BoundColumn DataField="TipoMov" HeaderText="Tipo" />
</Columns>
</asp:DataGrid>
<p><asp:Button id="BtnActualizar" runat="server" Text="Actualizar" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelFactura" runat="server" Visible="false">
<p>Factura: <asp:Label id="LNumFactura" runat="server" />
<asp:Label id="LFechaEmision" runat="server" Text="Fecha de Emision:" /> <input type="text" id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" /></p>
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
<p>Subtotal: <asp:Label id="LSubtotal" runat="server" /> IVA: <asp:Label id="LIVA" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
<p><asp:Label id="LDescripcionAjuste" runat="server" Text="Descripcion del Ajuste:" /> <asp:TextBox id="CDescripcionAjuste" runat="server" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" /></p>
<p>Informacion Adicional: <asp:TextBox id="CInfoAdicional" runat="server" TextMode="MultiLine" />
<asp:CheckBox id="ChkComentarios" runat="server" Text="Solo Comentarios como Concepto" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><btn:BotonEnviar id="BtnRealizarFactura" runat="server" Text="Realizar Factura" /></p>
</asp:Panel>
</form>
</body>
</html>
