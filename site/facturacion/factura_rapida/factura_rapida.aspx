<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.factura_rapida" EnableEventValidation="false" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<%@ Register TagPrefix="fe" TagName="control" Src="~/controles/controlFacturacionElectronica.ascx" %>
<html>
<head><title>Factura Rapida</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Factura Rapida</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumUsuario" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" /></p>
<p>Serie: <asp:TextBox id="CNumSerie" runat="server" /> <asp:TextBox id="CDescripcionSerie" runat="server" />
<asp:TextBox id="CNumFormatoFactura" runat="server" /> Factura: <asp:TextBox id="CNumFactura" runat="server" />
<asp:Button id="BtnCambiarSerie" runat="server" Text="Cambiar Serie" CausesValidation="false" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> <asp:Label id="LRazonSocial" runat="server" />
<asp:Label id="LSiglas" runat="server" /> <asp:Label id="LRFC" runat="server" /> <asp:Label id="LDireccion" runat="server" />
<asp:TextBox id="CTipoEmpresa" runat="server" /> <asp:TextBox id="FactCredito" runat="server" /></p>
<p><asp:TextBox id="CTotal" runat="server" Text="0" /> <asp:TextBox id="NotIn" runat="server" /> <asp:TextBox id="CVales" runat="server" />
<asp:TextBox id="CFolioVales" runat="server" /> <asp:TextBox id="Agrego" runat="server" />
<asp:TextBox id="CFolioInicial" runat="server" /> <asp:TextBox id="CFolioFinal" runat="server" /></p>
<p>Factura: <asp:Label id="LNumFactura" runat="server" />
<asp:Label id="LFechaEmision" runat="server" Text="Fecha de Emision:" /> <asp:TextBox id="CFechaEmision" runat="server" />
<asp:RequiredFieldValidator id="VFechaEmision" runat="server" ControlToValidate="CFechaEmision" ErrorMessage="*" />
<asp:CompareValidator id="REFechaEmision" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="GreaterThanEqual" ValueToCompare="01/01/1900" ErrorMessage="Fecha anterior a la permitida" />
<asp:CompareValidator id="REFechaEmision2" runat="server" ControlToValidate="CFechaEmision" Type="Date" Operator="LessThanEqual" ValueToCompare="01/01/2100" ErrorMessage="Fecha posterior a hoy" /></p>
<asp:DataGrid id="DatosFactura" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:TemplateColumn HeaderText="Eliminar">
<ItemTemplate><asp:CheckBox id="ChkEliminar" runat="server" /></ItemTemplate>
<EditItemTemplate><asp:Button id="BtnAgregar" runat="server" Text="Agregar" CommandName="Agregar" ValidationGroup="Agregar" /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Cantidad">
<ItemTemplate><asp:Label id="LCantidad" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Cantidad") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox id="CCantidad" runat="server" />
<asp:RequiredFieldValidator id="VCantidad" runat="server" ControlToValidate="CCantidad" ErrorMessage="*" ValidationGroup="Agregar" />
<asp:CompareValidator id="RECantidad" runat="server" ControlToValidate="CCantidad" Type="Double" Operator="GreaterThan" ValueToCompare="0" ErrorMessage="*" ValidationGroup="Agregar" /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Producto">
<ItemTemplate><asp:Label id="LProducto" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Descripcion") %>' /></ItemTemplate>
<EditItemTemplate><asp:DropDownList id="CProducto" runat="server" /></EditItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Precio">
<ItemTemplate><asp:Label id="LPrecioFact" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "PrecioFact") %>' /></ItemTemplate>
</asp:TemplateColumn>
<asp:TemplateColumn HeaderText="Importe">
<ItemTemplate><asp:Label id="LImporte" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ImporteDesglosado") %>' /></ItemTemplate>
</asp:TemplateColumn>
<asp:BoundColumn DataField="Producto" HeaderText="Producto" ReadOnly="true" />
<asp:BoundColumn DataField="Tipo" HeaderText="Tipo" ReadOnly="true" />
<asp:BoundColumn DataField="Importe" HeaderText="Importe con IVA" ReadOnly="true" />
<asp:BoundColumn DataField="IEPS" HeaderText="IEPS" ReadOnly="true" />
<asp:BoundColumn DataField="TotalIEPS" HeaderText="Total IEPS" ReadOnly="true" />
<asp:BoundColumn DataField="TotalIVA" HeaderText="Total IVA" ReadOnly="true" />
<asp:BoundColumn DataField="PrecioReal" HeaderText="Precio Real" ReadOnly="true" />
</Columns>
</asp:DataGrid>
<p><asp:Button id="BtnEliminar" runat="server" Text="Eliminar" CausesValidation="false" /></p>
<p><asp:Label id="LProductoX" runat="server" Text="Vale:" Visible="false" /> <asp:DropDownList id="CProductoX" runat="server" Visible="false" /></p>
<p>Subtotal: <asp:Label id="LSubtotal" runat="server" /> IVA: <asp:Label id="LIVA" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
<p>Pago: <asp:TextBox id="CMonto" runat="server" Text="0" />
<asp:RangeValidator id="REMonto" runat="server" ControlToValidate="CMonto" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p><asp:Label id="LNumDepto" runat="server" Text="Departamento:" Visible="false" /> <asp:DropDownList id="CNumDepto" runat="server" Visible="false" /></p>
<p>Estacion: <asp:DropDownList id="CNumEs" runat="server" /></p>
<p>Tipo de Pago: <asp:DropDownList id="CTipoPago" runat="server" AutoPostBack="true" />
<asp:Label id="lblNumCtaPago" runat="server" Text="Cuenta:" /> <asp:TextBox id="txtNumCtaPago" runat="server" MaxLength="30" />
<asp:RegularExpressionValidator id="RegularExpressionValidator3" runat="server" ControlToValidate="txtNumCtaPago" ValidationExpression=".{4,30}" ErrorMessage="Al menos 4 caracteres" /></p>
<p>Informacion Adicional: <asp:TextBox id="CInfoAdicional" runat="server" TextMode="MultiLine" />
<asp:CheckBox id="ChkComentarios" runat="server" Text="Solo Comentarios como Concepto" /></p>
<fe:control id="controlFacturacionElectronica" runat="server" />
<p><asp:Button id="BtnRealizarFactura" runat="server" Text="Realizar Factura" /></p>
<asp:DataGrid id="CPrecioFact" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:BoundColumn DataField="Producto2" HeaderText="Producto" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Tipo" HeaderText="Tipo" />
<asp:BoundColumn DataField="PrecioFact" HeaderText="Precio" />
<asp:BoundColumn DataField="FolioVales" HeaderText="Folio" />
<asp:BoundColumn DataField="IEPS" HeaderText="IEPS" />
</Columns>
</asp:DataGrid>
</form>
</body>
</html>
