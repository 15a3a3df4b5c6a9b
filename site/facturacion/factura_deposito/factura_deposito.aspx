<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_deposito" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Factura Deposito</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Factura Deposito</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" /></p>
<p>Serie: <asp:TextBox id="CNumSerie" runat="server" /> <asp:TextBox id="CDescripcionSerie" runat="server" />
Factura: <asp:TextBox id="CNumFactura" runat="server" /> <asp:Label id="LNumFactura" runat="server" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> <asp:Label id="LRazonSocial" runat="server" />
<asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /> <asp:Label id="LDireccion" runat="server" /></p>
<p>Fecha de Emision: <input type="text" id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" /></p>
<p>Monto: <asp:TextBox id="CMonto" runat="server" />
<asp:RequiredFieldValidator id="VMonto" runat="server" ControlToValidate="CMonto" ErrorMessage="*" />
<asp:RangeValidator id="REMonto" runat="server" ControlToValidate="CMonto" Type="Double" MinimumValue="0.01" MaximumValue="999999999" ErrorMessage="*" /></p>
<p><asp:CheckBox id="ChkUsarProducto" runat="server" Text="Usar Producto" Checked="true" AutoPostBack="true" />
<asp:DropDownList id="CProducto" runat="server" />
Concepto: <asp:TextBox id="CConcepto" runat="server" Visible="false" />
<asp:RequiredFieldValidator id="VConcepto" runat="server" ControlToValidate="CConcepto" EnableClientScript="false" ErrorMessage="*" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" AutoPostBack="true" />
<asp:Label id="lblNumCtaPago" runat="server" Text="Num. Cuenta Pago:" /> <asp:TextBox id="txtNumCtaPago" runat="server" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="txtNumCtaPago" ValidationExpression="\d{4,}" ErrorMessage="*" /></p>
<p>Informacion Adicional: <asp:TextBox id="CInfoAdicional" runat="server" TextMode="MultiLine" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" /></p>
</form>
</body>
</html>
