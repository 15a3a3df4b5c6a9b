<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.abono_cargo_empresa" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Cargo y Abono a Empresa</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Cargo y Abono a Empresa</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<p>Empresa: <asp:Label id="CRazonSocial" runat="server" /> (<asp:Label id="CSiglas" runat="server" />) RFC: <asp:Label id="CRFC" runat="server" /></p>
<p>Saldo: <asp:Label id="CSaldo" runat="server" /> Credito maximo: <asp:Label id="CCreditoMaximo" runat="server" /></p>
<p>Monto: <asp:TextBox id="CMonto" runat="server" />
<asp:RequiredFieldValidator id="VMonto" runat="server" ControlToValidate="CMonto" ErrorMessage="*" />
<asp:RangeValidator id="REMonto" runat="server" ControlToValidate="CMonto" Type="Currency" MinimumValue="0.01" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Descripcion: <asp:TextBox id="CDescripcion" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REDescripcion" runat="server" ControlToValidate="CDescripcion" ValidationExpression="[^']*" ErrorMessage="*" /></p>
<asp:RadioButtonList id="TipoMovimiento" runat="server" AutoPostBack="true">
<asp:ListItem Value="0" Selected="true">Abono</asp:ListItem>
<asp:ListItem Value="1">Cargo</asp:ListItem>
</asp:RadioButtonList>
<asp:CheckBox id="ChkImprimir" runat="server" Text="Imprimir comprobante" />
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
</form>
</body>
</html>
