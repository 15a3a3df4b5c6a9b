<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="comprobante_cargo_abono.aspx.vb" Inherits="centro.comprobante_cargo_abono" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<HTML>
	<HEAD>
		<title>comprobante_cargo_abono</title>
	</HEAD>
	<body>
		<form id="Form1" method="post" runat="server">
			<table>
				<tr><td colSpan="2"><asp:label id="LRazonSocialCR" runat="server"></asp:label></td></tr>
				<tr><td colSpan="2"><asp:label id="LDireccionCR" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LCiudadCR" runat="server"></asp:label></td><td><asp:label id="LTelefonoCR" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LRFCCR" runat="server"></asp:label></td><td><asp:label id="LFaxCR" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LTipoMov" runat="server"></asp:label></td><td>Fecha: <asp:label id="LFecha" runat="server"></asp:label></td></tr>
				<tr><td colSpan="2">Datos de la Empresa</td></tr>
				<tr><td colSpan="2"><asp:label id="LRazonSocial" runat="server"></asp:label></td></tr>
				<tr><td colSpan="2"><asp:label id="LDireccion" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LCiudad" runat="server"></asp:label></td><td><asp:label id="LTelefono" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LRFC" runat="server"></asp:label></td><td><asp:label id="LFax" runat="server"></asp:label></td></tr>
			</table>
			<table>
				<tr><td>Movimiento</td><td>Descripci&oacute;n</td><td>Saldo Anterior</td><td>Monto</td><td>Saldo</td></tr>
				<tr>
					<td><asp:label id="LNumMov" runat="server"></asp:label></td>
					<td><asp:label id="LDescripcion" runat="server"></asp:label></td>
					<td><asp:label id="LSaldoAnt" runat="server"></asp:label></td>
					<td><asp:label id="LMonto" runat="server"></asp:label></td>
					<td><asp:label id="LSaldo" runat="server"></asp:label></td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
