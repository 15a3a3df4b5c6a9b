<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.facturacion_estacion_remoto" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Facturacion de la Estacion</title></head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Facturacion de la Estacion</asp:Label></h3>
<input type="hidden" id="LNumFoliosAux" runat="server" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /> IVA: <asp:TextBox id="CIVA" runat="server" />
Centro: <asp:TextBox id="CNumCentro" runat="server" />
Productos: <asp:TextBox id="ProductosSql" runat="server" /> Departamentos: <asp:TextBox id="DeptosSql" runat="server" /></p>
<p>Razon Social: <asp:Label id="LRazonSocial" runat="server" /> Siglas: <asp:Label id="LSiglas" runat="server" /><br />
Direccion: <asp:Label id="LDireccion" runat="server" /> RFC: <asp:Label id="LRFC" runat="server" /></p>
<p>Fecha Inicial: <input type="text" id="CFechaInicial" runat="server" />
<asp:RequiredFieldValidator id="VFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="Falta la Fecha Inicial" />
<asp:CompareValidator id="REFechaInicial" runat="server" ControlToValidate="CFechaInicial" Operator="DataTypeCheck" Type="Date" ErrorMessage="Fecha Inicial no valida" />
Hora (HHmm): <asp:TextBox id="CHoraInicial" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="Falta la Hora Inicial" />
<asp:RegularExpressionValidator id="REHoraInicial" runat="server" ControlToValidate="CHoraInicial" ValidationExpression="([01][0-9]|2[0-3])[0-5][0-9]" ErrorMessage="Hora Inicial no valida" /></p>
<p>Fecha Final: <input type="text" id="CFechaFinal" runat="server" />
<asp:RequiredFieldValidator id="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="Falta la Fecha Final" />
<asp:CompareValidator id="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" Operator="DataTypeCheck" Type="Date" ErrorMessage="Fecha Final no valida" />
Hora (HHmm): <asp:TextBox id="CHoraFinal" runat="server" MaxLength="4" />
<asp:RequiredFieldValidator id="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="Falta la Hora Final" />
<asp:RegularExpressionValidator id="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ValidationExpression="([01][0-9]|2[0-3])[0-5][0-9]" ErrorMessage="Hora Final no valida" />
<asp:CompareValidator id="CompareValidator1" runat="server" ControlToValidate="CFechaFinal" ControlToCompare="CFechaInicial" Operator="GreaterThanEqual" Type="Date" ErrorMessage="La Fecha Final es menor que la Inicial" /></p>
<p><asp:CheckBox id="ChkDeptos" runat="server" AutoPostBack="True" Text="Todos los Departamentos" /></p>
<asp:Panel id="PanelDeptos" runat="server"><asp:ListBox id="Deptos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:CheckBox id="ChkProductos" runat="server" AutoPostBack="True" Text="Todos los Productos" /></p>
<asp:Panel id="PanelProductos" runat="server"><asp:ListBox id="Productos" runat="server" SelectionMode="Multiple" /></asp:Panel>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" /> <asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="False" /></p>
<asp:Panel id="PanelFactura" runat="server" Visible="False">
<asp:DataGrid id="DatosFactura" runat="server" AutoGenerateColumns="False">
<Columns>
<asp:BoundColumn DataField="Volumen" HeaderText="Volumen" />
<asp:BoundColumn DataField="Descripcion" HeaderText="Producto" />
<asp:BoundColumn DataField="Precio" HeaderText="Precio" />
<asp:BoundColumn DataField="Importe" HeaderText="Importe" />
<asp:BoundColumn DataField="ImporteDesglosado" HeaderText="Importe sin IVA" />
</Columns>
</asp:DataGrid>
<p>Subtotal: <asp:Label id="LSubtotal" runat="server" /> IVA: <asp:Label id="LIVA" runat="server" /> Total: <asp:Label id="LTotal" runat="server" /></p>
<p>Folios: <asp:TextBox id="CFoliosArea" runat="server" TextMode="MultiLine" /></p>
<p><asp:HyperLink id="LinkReporte" runat="server" Text="Reporte" /></p>
</asp:Panel>
</form>
</body>
</html>
