<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="venta_autorizada.aspx.vb" Inherits="centro.venta_autorizada" %>

<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<HTML>
	<HEAD>
		<title>Venta Manual</title>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<script>
		function refrescar()
		{
			document.location.reload();
		}
		</script>
	</HEAD>
	<body>
		<form id="Form1" method="post" runat="server">
			<table class="TablaSecAzul" width="100%" align="center">
				<tr>
					<td align="middle" bgColor="#000099">Autorizacion de Venta Manual</td>
				</tr>
				<tr>
					<td>
						<hr>
					</td>
				</tr>
				<tr>
					<td>
						<table class="TablaAncha">
							<tr>
								<td>Codigo de Autorizacion:</td>
								<td><asp:label id="CodAut" runat="server" Font-Bold="True">Espere</asp:label></td>
							</tr>
							<tr>
								<td>Monto Autorizado:</td>
								<td><asp:label id="MontoAut" runat="server" Font-Bold="True">Espere</asp:label></td>
							</tr>
							<tr>
								<td>Razon Social:</td>
								<td><asp:label id="LRazonSocial" runat="server" Font-Bold="True"></asp:label></td>
							</tr>
							<tr>
								<td>Conductor:</td>
								<td><asp:label id="LNombre" runat="server" Font-Bold="True"></asp:label></td>
							</tr>
							<tr>
								<td>Vehiculo:</td>
								<td><asp:label id="LDescripcion" runat="server" Font-Bold="True"></asp:label></td>
							</tr>
							<tr>
								<td>Posicion Carga:</td>
								<td><asp:label id="LNumPosCarga" runat="server" Font-Bold="True"></asp:label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<hr>
								</td>
							</tr>
							<tr>
								<td align="middle" colSpan="2">&nbsp; <INPUT onclick="window.close();" type="button" value="Cerrar Ventana"></td>
							</tr>
						</table>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
