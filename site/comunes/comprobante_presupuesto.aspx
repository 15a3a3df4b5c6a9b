<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="comprobante_presupuesto.aspx.vb" Inherits="centro.comprobante_presupuesto"%>
<%@ Import Namespace="System.Data.SqlClient" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<HTML>
	<HEAD>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<script>
		function imprimir()
		{
			window.print();
			location = '<%=Session("URL")%>'
		}
		</script>
	</HEAD>
	<body onload="imprimir();">
		<form id="Form1" method="post" runat="server">
			<table class="TablaAncha">
				<tr>
					<td colSpan="5">
						<table class="TablaAngosta">
							<tr>
								<td align="middle" rowSpan="4"><IMG src="/centro/design/radeccentro2.gif"><br>
									<font size="1">www.portalclientes.example</font></td>
								<td colSpan="2"><asp:label id="LRazonSocialES" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td colSpan="2"><asp:label id="LDireccionES" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td><asp:label id="LCiudadES" runat="server"></asp:label></td>
								<td><asp:label id="LTelefonoES" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td><asp:label id="LRFCES" runat="server"></asp:label></td>
								<td><asp:label id="LFaxES" runat="server"></asp:label></td>
							</tr>
						</table>
					</td>
				</tr>
				<tr>
					<td colSpan="5">
						<hr>
					</td>
				</tr>
				<tr>
					<td colSpan="5">&nbsp;</td>
				</tr>
				<tr>
					<td colSpan="3"><asp:label id="LTipoMov" runat="server" Font-Bold="True"></asp:label></td>
					<td align="right" colSpan="2">Fecha:
						<asp:label id="LFecha" runat="server" Font-Bold="True"></asp:label></td>
				</tr>
				<tr>
					<td colSpan="3"></td>
					<td align="right" colSpan="2">Usuario:
						<asp:label id="LUsuario" runat="server" Font-Bold="True"></asp:label></td>
				</tr>
				<tr>
					<td colSpan="5">&nbsp;</td>
				</tr>
				<tr>
					<td colSpan="5">
						<table class="TablaAngosta">
							<tr>
								<td colSpan="2"><STRONG>Datos de la Empresa</STRONG></td>
							</tr>
							<tr>
								<td colSpan="2"><asp:label id="LRazonSocial" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td colSpan="2"><asp:label id="LDireccion" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td><asp:label id="LCiudad" runat="server"></asp:label></td>
								<td><asp:label id="LTelefono" runat="server"></asp:label></td>
							</tr>
							<tr>
								<td><asp:label id="LRFC" runat="server"></asp:label></td>
								<td><asp:label id="LFax" runat="server"></asp:label></td>
							</tr>
						</table>
					</td>
				</tr>
				<tr>
					<td colSpan="5">&nbsp;</td>
				</tr>
				<tr>
					<td colSpan="5">
						<table width="100%">
							<tr>
								<td>
									<table class="TablaAngosta">
										<tr>
											<td colSpan="2"><STRONG><asp:label id="LDatos" runat="server"></asp:label></STRONG></td>
										</tr>
										<tr>
											<td colSpan="2"><asp:label id="LNombre" runat="server"></asp:label></td>
										</tr>
									</table>
								</td>
								<td align="right">
									<table class="TablaAngosta">
										<tr>
											<td align="right"><asp:label id="LPlacas" runat="server" Font-Bold="True"></asp:label></td>
										</tr>
									</table>
								</td>
							</tr>
						</table>
					</td>
				</tr>
				<tr>
					<td align="middle" width="15%">Folio</td>
					<td align="middle" width="34%">Descripci&oacute;n</td>
					<td align="middle" width="17%">Prespuesto&nbsp;Anterior</td>
					<td align="middle" width="1%"><STRONG></STRONG></td>
					<td align="middle" width="17%">Presupuesto</td>
				</tr>
				<tr>
					<td align="middle"><asp:label id="LFolio" runat="server"></asp:label></td>
					<td align="middle"><asp:label id="LDescripcion" runat="server"></asp:label></td>
					<td align="middle"><asp:label id="LPresupuestoAnt" runat="server"></asp:label></td>
					<td align="middle"></td>
					<td align="middle"><asp:label id="LPresupuesto" runat="server" Font-Bold="True" Font-Size="Medium"></asp:label></td>
				</tr>
				<tr>
					<td colSpan="5"></td>
				</tr>
				<tr>
					<td colSpan="5"></td>
				</tr>
				<tr>
					<td colSpan="5"></td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
