<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.modificarmovimientos" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Modificar Movimientos</title></head>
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
<h3><asp:Label id="Titulo" runat="server">Modificar Movimientos</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Movimiento: <asp:TextBox id="CBusquedaMov" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="RequiredFieldValidator1" runat="server" ControlToValidate="CBusquedaMov" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="CBusquedaMov" ValidationExpression="\d+" ErrorMessage="*" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:Panel id="Panel" runat="server" Visible="false">
<table>
<tr><td>Movimiento</td><td><asp:Label id="lblNumMov" runat="server" /></td><td>Tipo</td><td><asp:Label id="LTipoMov" runat="server" /></td></tr>
<tr><td>Empresa</td><td><asp:Label id="LRazonSocial" runat="server" /></td><td>Siglas</td><td><asp:Label id="LSiglas" runat="server" /></td></tr>
<tr><td>Departamento</td><td><asp:DropDownList id="ddDepartamento" runat="server" AutoPostBack="true" DataTextField="Descripcion" DataValueField="NumDepto" /></td>
<td>Descripcion</td><td><asp:Label id="LDescripcion" runat="server" /></td></tr>
<tr><td>Vehiculo</td><td><asp:DropDownList id="ddVehiculo" runat="server" DataTextField="Placas" DataValueField="NumVehiculo" /></td>
<td>Fecha inicial</td><td><asp:Label id="LFechaIni" runat="server" /></td></tr>
<tr><td>Conductor</td><td><asp:DropDownList id="ddConductor" runat="server" DataTextField="SobreNombre" DataValueField="NumConductor" /></td>
<td>Fecha</td><td><asp:Label id="LFecha" runat="server" /></td></tr>
<tr><td>Despacho</td><td><asp:Label id="LSecDespacho" runat="server" /></td><td>Fecha factura</td><td><asp:Label id="LFechaFact" runat="server" /></td></tr>
<tr><td>Usuario</td><td><asp:Label id="LUsuarioMov" runat="server" /></td><td>Producto</td><td><asp:Label id="LProducto" runat="server" /></td></tr>
<tr><td>Estacion</td><td><asp:Label id="LNumEs" runat="server" /></td><td>Volumen</td><td><asp:Label id="LVolumen" runat="server" /></td></tr>
<tr><td>Posicion</td><td><asp:Label id="LPosCarga" runat="server" /></td><td>Monto</td><td><asp:Label id="LMonto" runat="server" /></td></tr>
<tr><td>Factura</td><td><asp:Label id="LFactura" runat="server" /></td><td>Monto autorizado</td><td><asp:Label id="LMontoAut" runat="server" /></td></tr>
<tr><td>Kilometraje</td><td><asp:Label id="LKilometraje" runat="server" /></td><td>Saldo</td><td><asp:Label id="LSaldo" runat="server" /></td></tr>
</table>
<asp:Button id="btnModificar" runat="server" Text="Modificar" />
</asp:Panel>
<asp:Panel id="PanelNo" runat="server" Visible="false">Movimiento no encontrado</asp:Panel>
</form>
</body>
</html>
