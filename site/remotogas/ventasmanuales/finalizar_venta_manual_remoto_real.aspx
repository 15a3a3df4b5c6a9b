<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.finalizar_venta_manual_remoto_real" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Finalizar Venta Manual</title>
<script type="text/javascript">
// Enter in the amount box clicks the named button instead of submitting the form.
function submitbuscar(boton) {
  var e = window.event;
  if (e && e.keyCode == 13) { e.preventDefault(); document.getElementById(boton).click(); }
}
</script>
</head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Finalizar Venta Manual</asp:Label></h3>
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CNumVentaPendiente" runat="server" Visible="false" />
<asp:TextBox id="CNumEmpresa" runat="server" Visible="false" />
<asp:TextBox id="CNumConductor" runat="server" Visible="false" />
<asp:TextBox id="CNumVehiculo" runat="server" Visible="false" />
<asp:TextBox id="CProducto" runat="server" Visible="false" />
<asp:TextBox id="CNumCentro" runat="server" Visible="false" />
<asp:TextBox id="CSecDespacho" runat="server" Visible="false" />
<asp:TextBox id="CCodAutAux" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Codigo de Autorizacion: <asp:TextBox id="CCodAut" runat="server" MaxLength="5" />
<asp:RequiredFieldValidator id="VCodAut" runat="server" ControlToValidate="CCodAut" ErrorMessage="Falta el Codigo de Autorizacion" />
<asp:RegularExpressionValidator id="RECodAut" runat="server" ControlToValidate="CCodAut" ValidationExpression="\d{1,5}" ErrorMessage="Codigo no valido" />
<input type="hidden" id="Bandera2" runat="server" value="0" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:Panel id="PanelDatos" runat="server" Visible="false">
<p>Razon Social: <asp:Label id="LRazonSocial" runat="server" /></p>
<p>Estacion: <asp:Label id="LNumEs" runat="server" /></p>
<p>Secuencia de Despacho: <asp:Label id="LSecDespacho" runat="server" /></p>
<p>Posicion de Carga: <asp:Label id="LNumPosCarga" runat="server" /></p>
<p>Fecha: <asp:Label id="LFechaMov" runat="server" /></p>
<p>Producto: <asp:Label id="LProducto" runat="server" /></p>
<p>Monto Autorizado: <asp:Label id="LMontoAut" runat="server" /></p>
<p>Precio: <asp:Label id="LPrecio" runat="server" /></p>
<p>Monto: <asp:TextBox id="CMonto" runat="server" />
<asp:RequiredFieldValidator id="VMonto" runat="server" ValidationGroup="Monto" ControlToValidate="CMonto" ErrorMessage="Falta el Monto" />
<asp:RegularExpressionValidator id="REMonto" runat="server" ValidationGroup="Monto" ControlToValidate="CMonto" ValidationExpression="\d{1,8}(\.\d{1,2})?" ErrorMessage="Monto no valido" /></p>
<p><asp:Button id="BtnFinaliza" runat="server" ValidationGroup="Monto" Text="Finalizar" /></p>
</asp:Panel>
<asp:Panel id="PanelNo" runat="server" Visible="false"><p>No existe una venta con ese Codigo de Autorizacion</p></asp:Panel>
</form>
</body>
</html>
