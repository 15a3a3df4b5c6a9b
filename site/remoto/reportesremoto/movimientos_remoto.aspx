<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.movimientos_remoto" %>
<html>
<head><title>Movimientos</title></head>
<body>
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Consulta de Movimientos</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /> <asp:TextBox id="CNumEmpresa" runat="server" /></p>
<p>Movimiento: <asp:TextBox id="CBusquedaMov" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="RequiredFieldValidator1" runat="server" ControlToValidate="CBusquedaMov" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RegularExpressionValidator1" runat="server" ControlToValidate="CBusquedaMov" ValidationExpression="\d+" ErrorMessage="*" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" />
<asp:Button id="BtnCancel" runat="server" Text="Cancelar" CausesValidation="false" /></p>
<asp:Panel id="Panel" runat="server" Visible="false">
<table>
<tr><td>Empresa</td><td><asp:Label id="LRazonSocial" runat="server" /></td><td>Siglas</td><td><asp:Label id="LSiglas" runat="server" /></td></tr>
<tr><td>Tipo</td><td><asp:Label id="LTipoMov" runat="server" /></td><td>Departamento</td><td><asp:Label id="LDepartamento" runat="server" /></td></tr>
<tr><td>Descripcion</td><td><asp:Label id="LDescripcion" runat="server" /></td><td>Vehiculo</td><td><asp:Label id="LVehiculo" runat="server" /></td></tr>
<tr><td>Fecha inicial</td><td><asp:Label id="LFechaIni" runat="server" /></td><td>Conductor</td><td><asp:Label id="LConductor" runat="server" /></td></tr>
<tr><td>Fecha</td><td><asp:Label id="LFecha" runat="server" /></td><td>Despacho</td><td><asp:Label id="LSecDespacho" runat="server" /></td></tr>
<tr><td>Fecha factura</td><td><asp:Label id="LFechaFact" runat="server" /></td><td>Usuario</td><td><asp:Label id="LUsuarioMov" runat="server" /></td></tr>
<tr><td>Producto</td><td><asp:Label id="LProducto" runat="server" /></td><td>Estacion</td><td><asp:Label id="LNumEs" runat="server" /></td></tr>
<tr><td>Volumen</td><td><asp:Label id="LVolumen" runat="server" /></td><td>Posicion</td><td><asp:Label id="LPosCarga" runat="server" /></td></tr>
<tr><td>Monto</td><td><asp:Label id="LMonto" runat="server" /></td><td>Factura</td><td><asp:Label id="LFactura" runat="server" /></td></tr>
<tr><td>Monto autorizado</td><td><asp:Label id="LMontoAut" runat="server" /></td><td>Kilometraje</td><td><asp:Label id="LKilometraje" runat="server" /></td></tr>
<tr><td>Saldo</td><td><asp:Label id="LSaldo" runat="server" /></td></tr>
</table>
</asp:Panel>
<asp:Panel id="PanelNo" runat="server" Visible="false">Movimiento no encontrado</asp:Panel>
</form>
</body>
</html>
