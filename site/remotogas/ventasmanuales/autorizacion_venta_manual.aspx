<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.autorizacion_venta_manual" %>
<html>
<head><title>Autorizacion de Venta Manual</title></head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Autorizacion de Venta Manual</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Razon Social: <asp:TextBox id="CRazonSocial" runat="server" MaxLength="100" />
<asp:RequiredFieldValidator id="RRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="Falta la Razon Social" />
<asp:RegularExpressionValidator id="VRazonSocial" runat="server" ControlToValidate="CRazonSocial" ValidationExpression="[^'<>]{1,100}" ErrorMessage="Razon Social no valida" /></p>
<p>Secuencia de Despacho: <asp:DropDownList id="CSecDespacho" runat="server" DataTextField="Descripcion" DataValueField="SecDespacho" /></p>
<p>Conductor: <asp:TextBox id="CNombre" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VNombre" runat="server" ControlToValidate="CNombre" ErrorMessage="Falta el Conductor" />
<asp:RegularExpressionValidator id="RENombre" runat="server" ControlToValidate="CNombre" ValidationExpression="[^'<>]{1,60}" ErrorMessage="Conductor no valido" /></p>
<p>Vehiculo: <asp:TextBox id="CDescripcion" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="Falta el Vehiculo" />
<asp:RegularExpressionValidator id="REDescripcion" runat="server" ControlToValidate="CDescripcion" ValidationExpression="[^'<>]{1,60}" ErrorMessage="Vehiculo no valido" /></p>
<p>Posicion de Carga: <asp:TextBox id="CNumPosCarga" runat="server" MaxLength="2" />
<asp:RequiredFieldValidator id="VPosCarga" runat="server" ControlToValidate="CNumPosCarga" ErrorMessage="Falta la Posicion de Carga" />
<asp:RangeValidator id="REPosCarga" runat="server" ControlToValidate="CNumPosCarga" Type="Integer" MinimumValue="1" MaximumValue="99" ErrorMessage="Posicion de Carga no valida" /></p>
<p>Producto: <asp:DropDownList id="CProducto" runat="server" DataTextField="Descripcion" DataValueField="Producto" /></p>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" /></p>
</form>
</body>
</html>
