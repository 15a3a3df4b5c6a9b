<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.finalizar_ventas_basadas_en_tickets3" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head>
<title>Finalizar Venta Manual</title>
<script type="text/javascript">
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.returnValue = false; document.getElementById(boton).click(); }
}
</script>
</head>
<body>
<form id="forma" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" /><input type="hidden" id="Avance" runat="server" />
<asp:Label id="Titulo" runat="server" Text="Finalizar Venta Manual" /> <asp:Label id="LCentro" runat="server" />
<asp:Label id="LUsuarioRemoto" runat="server" /> <asp:Label id="LEstacion" runat="server" /> <asp:Label id="LConn" runat="server" />
<asp:TextBox id="CNumEmpresa" runat="server" Visible="False" /><asp:TextBox id="CRazonSocial" runat="server" Visible="False" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="False" /><asp:TextBox id="Textbox1" runat="server" Visible="False" />
<asp:TextBox id="CDirIPConexion" runat="server" Visible="False" /><asp:TextBox id="CNumCentro" runat="server" Visible="False" />
<asp:TextBox id="CPrecio" runat="server" Visible="False" />
<asp:Panel id="PanelBusquedaEmpresa" runat="server">
<asp:TextBox id="CBusqueda" runat="server" /> <asp:Button id="BtnBuscar" runat="server" Text="Buscar" CausesValidation="False" />
<asp:Button id="BtnReintentar" runat="server" Text="Reintentar" Visible="False" CausesValidation="False" />
</asp:Panel>
<asp:Panel id="PanelEmpresas" runat="server" Visible="False">
<asp:DataGrid id="DatosEmpresa" runat="server" AutoGenerateColumns="False" PageSize="3">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" Visible="False" /><asp:BoundColumn DataField="EstadoOper" Visible="False" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" /><asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="RFC" Visible="False" /><asp:BoundColumn DataField="Saldo" HeaderText="Saldo" DataFormatString="{0:c}" />
<asp:ButtonColumn ButtonType="PushButton" Text="Elegir" CommandName="Select" /><asp:BoundColumn DataField="EstadoOperEmp" Visible="False" />
</Columns>
</asp:DataGrid>
</asp:Panel>
<asp:Panel id="PanelEmpresa" runat="server" Visible="False">
<asp:Label id="LRazonSocial" runat="server" /> <asp:Label id="LSiglas" runat="server" /> <asp:Label id="LEstadoOperEmp" runat="server" />
<asp:Label id="LEstacion2" runat="server" /> Folio: <asp:TextBox id="CFolio" runat="server" />
<asp:RequiredFieldValidator id="VPrecioProductoB" runat="server" ControlToValidate="CFolio" ErrorMessage="*" />
<asp:RangeValidator id="REPrecioProductoB" runat="server" ControlToValidate="CFolio" Type="Integer" MinimumValue="1" MaximumValue="2147483647" ErrorMessage="*" />
<asp:Button id="BtnBuscarFolio" runat="server" Text="Buscar" />
</asp:Panel>
<asp:Panel id="PanelMovimiento" runat="server" Visible="False">
<asp:Label id="LFolio" runat="server" /> <asp:Label id="LFecha" runat="server" /> <asp:Label id="LVolumen" runat="server" /> <asp:Label id="LProducto" runat="server" />
<asp:TextBox id="CProducto" runat="server" Visible="False" />
Monto: <asp:TextBox id="CMonto" runat="server" />
Fecha: <asp:TextBox id="CFecha" runat="server" /> <asp:RequiredFieldValidator id="VFechaCaducidad" runat="server" ControlToValidate="CFecha" ErrorMessage="*" />
<asp:CompareValidator id="REFechaCaducidadMayor" runat="server" ControlToValidate="CFecha" Type="Date" Operator="LessThanEqual" ErrorMessage="Error Fecha" />
<asp:CompareValidator id="REFechaCaducidadMenor" runat="server" ControlToValidate="CFecha" Type="Date" Operator="GreaterThanEqual" ErrorMessage="Error Fecha" />
Hora: <asp:TextBox id="CHora" runat="server" MaxLength="4" /> <asp:RequiredFieldValidator id="VHoraDeEjecucion" runat="server" ControlToValidate="CHora" ErrorMessage="*" />
<asp:RangeValidator id="REHora" runat="server" ControlToValidate="CHora" Type="Integer" MinimumValue="0001" MaximumValue="2359" ErrorMessage="*" />
Descripcion: <asp:TextBox id="CDescripcion" runat="server" Text="Venta Ticket" /> <asp:RequiredFieldValidator id="RRazonSocial" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="VRazonSocial" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*" />
<asp:DropDownList id="CNumDepto" runat="server" AutoPostBack="True" /> <asp:DropDownList id="CNumConductor" runat="server" /> <asp:DropDownList id="CNumVehiculo" runat="server" />
<asp:CheckBox id="chkImprimirTicket" runat="server" Text="Imprimir Ticket" />
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" /> <asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="False" />
</asp:Panel>
<asp:Panel id="PanelInfo" runat="server" Visible="False"><asp:Label id="LInfo" runat="server" /></asp:Panel>
</form>
</body>
</html>
