<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_credito_tickets" EnableEventValidation="false" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Factura de Tickets</title>
<script type="text/javascript">
// Adds the typed movement number to the list of tickets.
function agregarTicket() {
    var t = document.getElementById('NuevoTicket'), l = document.getElementById('Tickets');
    if (t.value != '') { l.options[l.options.length] = new Option(t.value, t.value); t.value = ''; }
}
// Takes the selected tickets off the list.
function quitarTicket() {
    var l = document.getElementById('Tickets');
    for (var i = l.options.length - 1; i >= 0; i--) if (l.options[i].selected) l.remove(i);
}
// Sends every ticket of the list as Tickets=n,n,... in the address the form posts to (the page reads
// Request("Tickets")); no option is posted as selected, since options added here are unknown to the server.
function marcarTickets() {
    var l = document.getElementById('Tickets'), f = document.getElementById('forma'), v = [];
    for (var i = 0; i < l.options.length; i++) { v.push(l.options[i].value); l.options[i].selected = false; }
    f.action = f.action.replace(/&Tickets=[^&]*/, '') + '&Tickets=' + v.join(',');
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
<h3><asp:Label id="Titulo" runat="server">Factura de Tickets</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" /></p>
<p>Serie: <asp:TextBox id="CNumSerie" runat="server" /> <asp:TextBox id="CDescripcionSerie" runat="server" />
<asp:TextBox id="CNumFormatoFactura" runat="server" /> Factura: <asp:TextBox id="CNumFactura" runat="server" />
<asp:Label id="LNumFactura" runat="server" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> <asp:Label id="LRazonSocial" runat="server" />
<asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /> <asp:Label id="LDireccion" runat="server" /></p>
<p><asp:TextBox id="CTickets" runat="server" /> <asp:TextBox id="TipoBusqueda" runat="server" Text="1" />
<asp:TextBox id="CNumMov" runat="server" /></p>
<p>Fecha de Emision: <input type="text" id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" /></p>
<asp:Panel id="PanelBusquedaRapida" runat="server">
<p>Movimientos: <asp:TextBox id="CFolios" runat="server" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="CFolios" ValidationExpression="[0-9, ]*" ErrorMessage="*" />
<asp:Button id="BtnFolios" runat="server" Text="Buscar" /></p>
<p>Folios: <asp:TextBox id="CFoliosCentro" runat="server" />
<asp:RegularExpressionValidator id="REFoliosCentro" runat="server" ControlToValidate="CFoliosCentro" ValidationExpression="[0-9, ]*" ErrorMessage="*" />
<asp:Button id="BtnImportarFolios" runat="server" Text="Importar Folios" /></p>
<p><asp:LinkButton id="LnkBusquedaTickets" runat="server" Text="Lista de Tickets" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelTickets" runat="server" Visible="false">
<p><input type="text" id="NuevoTicket" /> <input type="button" value="Agregar" onclick="agregarTicket()" />
<input type="button" value="Quitar" onclick="quitarTicket()" /></p>
<p><asp:ListBox id="Tickets" runat="server" SelectionMode="Multiple" DataTextField="NumMov" DataValueField="NumMov" Rows="8" /></p>
<p><asp:Button id="BtnBuscarTickets" runat="server" Text="Buscar Tickets" OnClientClick="marcarTickets()" />
<asp:LinkButton id="LnkCambiarRapida" runat="server" Text="Busqueda Rapida" CausesValidation="false" /></p>
</asp:Panel>
<asp:Panel id="PanelResumen" runat="server" Visible="false">
<p>Para facturar: <asp:Label id="LCuantosEmpresa" runat="server" /> Facturados: <asp:Label id="LCuantosFacturados" runat="server" />
Otros tipos: <asp:Label id="LCuantosEmpresaOtros" runat="server" /> De otra empresa: <asp:Label id="LCuantosOtraEmpresa" runat="server" />
No encontrados: <asp:Label id="LNoEncontrados" runat="server" /></p>
</asp:Panel>
<asp:Panel id="PanelFactura" runat="server" Visible="false">
<asp:DataGrid id="DatosTicketsFacturar" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:TemplateColumn HeaderText="Facturar"><ItemTemplate><asp:CheckBox id="ChkFacturar" runat="server" Checked="true" /></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="NumEs" HeaderText="Estacion" />
<asp:BoundColumn DataField="NumMov" HeaderText="Mov" />
<asp:BoundColumn DataField="NumPosCarga" HeaderText="Pos" />
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Monto" HeaderText="Monto" />
<asp:BoundColumn DataField="Fecha" HeaderText="Fecha" />
</Columns>
</asp:DataGrid>
<p><asp:Button id="BtnEliminar" runat="server" Text="Facturar solo los Marcados" CausesValidation="false" />
<asp:Button id="BtnAgregarQuitarTickets" runat="server" Text="Agregar o Quitar Tickets" CausesValidation="false" /></p>
<asp:DataGrid id="DatosFactura" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
<asp:BoundColumn DataField="Monto" HeaderText="Importe" />
</Columns>
</asp:DataGrid>
<asp:DataGrid id="DatosFacturaAux" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
<asp:BoundColumn DataField="IEPS" HeaderText="IEPS" />
<asp:BoundColumn DataField="Monto" HeaderText="Importe" />
<asp:BoundColumn DataField="PrecioDesglosado" HeaderText="Precio sin IVA" />
<asp:BoundColumn DataField="MontoDesglosado" HeaderText="Importe sin IVA" />
<asp:BoundColumn DataField="TotalIEPS" HeaderText="Total IEPS" />
<asp:BoundColumn DataField="TotalIVA" HeaderText="Total IVA" />
</Columns>
</asp:DataGrid>
<p>Subtotal: <asp:Label id="LSubtotal" runat="server" /> IVA: <asp:Label id="LIVA" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
<p><asp:CheckBox id="ChkRedondeo" runat="server" Text="Redondear Importes" AutoPostBack="true" />
<asp:CheckBox id="chkDesglosarIVA" runat="server" Text="Desglosar IVA" Checked="true" AutoPostBack="true" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" AutoPostBack="true" />
<asp:Label id="lblNumCtaPago" runat="server" Text="Cuenta de Pago:" /> <asp:TextBox id="txtNumCtaPago" runat="server" />
<asp:RegularExpressionValidator id="RegularExpressionValidator2" runat="server" ControlToValidate="txtNumCtaPago" ValidationExpression="[0-9]*" ErrorMessage="*" /></p>
<p>Informacion Adicional: <asp:TextBox id="CInfoAdicional" runat="server" TextMode="MultiLine" />
<asp:CheckBox id="ChkComentarios" runat="server" Text="Solo Comentarios como Concepto" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><asp:Button id="BtnRealizarFactura" runat="server" Text="Realizar Factura" /></p>
</asp:Panel>
<p><asp:Button id="BtnCancela" runat="server" Text="Cancelar" CausesValidation="false" /></p>
</form>
</body>
</html>
