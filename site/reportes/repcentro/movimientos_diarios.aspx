<%@ Page language="vb" AutoEventWireup="false" Explicit="True" Strict="True" debug="true" Inherits="centro.movimientos_diarios" %>
<%@ Register TagPrefix="uc1" TagName="movimientosdiarios_empresa" Src="~/controles/movimientos_diarios_empresa.ascx" %>
<HTML>
	<HEAD>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
	</HEAD>
	<body>
		<form id="Forma" method="post" runat="server">
			<table class="TablaPrincipal" align="center">
				<tr>
					<td><asp:Panel ID="PanelTitulo" Runat="server"><table width="100%" ID="Table1">
	<tr>
		<td valign="top" width="200"><img src="/centro/design/radeccentro2.gif" width="200">&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</td>
		<td><b><font size="2" face="verdana"><asp:Label id="LRazonSocial" Runat="server" Font-Bold="True"></asp:Label>
					(<asp:Label id="LSiglas" Runat="server" Font-Bold="True"></asp:Label>)<asp:Label id="CNumCentro" Runat="server" Visible="False" Font-Bold="True"></asp:Label><br>
					<asp:Label id="LDireccion" Runat="server" Font-Bold="True"></asp:Label><br>
					<asp:Label id="LCiudad" Runat="server" Font-Bold="True"></asp:Label><br>
					RFC
					<asp:Label id="LRFC" Runat="server" Font-Bold="True"></asp:Label>&nbsp;&nbsp;&nbsp; 
					Tel.:<asp:Label id="LTelefono" Runat="server" Font-Bold="True"></asp:Label>&nbsp;&nbsp;&nbsp; 
					Fax.:<asp:Label id="LFax" Runat="server" Font-Bold="True"></asp:Label></font></b>
		</td>
	</tr>
	<tr>
		<td colspan="2" align="right"><asp:LinkButton id="LinkExcel" Runat="server">Excel</asp:LinkButton> <a href="#" onclick="window.print();">Imprimir</a></td>
	</tr>
</table>
</asp:Panel>
						<!-- Analsis Razón Social-->
						<table cellSpacing="0">
							<!-- Periodo-->
							<TR>
								<TD>
									<table cellSpacing="2" cellPadding="2" width="100%" border="0">
										<tr>
											<td style="WIDTH: 50%"><asp:label id="LPeriodo" Runat="server" Font-Size="Smaller"></asp:label></td>
											<td align="right"><FONT size="1">Fecha Emision: </FONT>
												<asp:Label id="LFechaEmision" Runat="server" Font-Size="Smaller"></asp:Label></td>
										</tr>
									</table>
								</td>
							</tr>
						</table>
					</td>
				</tr>
				<tr>
					<td align="middle">
						<font size="4">Centro Selvoto</font>
					</td>
				</tr>
				<tr>
					<td align="middle">
						<asp:datagrid id="DatosEmpresa" Runat="server" AutoGenerateColumns="False" Font-Names="Verdana" Font-Size="XX-Small"
							ShowHeader="False" HorizontalAlign="Center" Width="100%" BackColor="Silver">
							<ItemStyle Font-Size="XX-Small" Wrap="False"></ItemStyle>
							<HeaderStyle Font-Bold="True" Font-Names="Verdana" Wrap="False" HorizontalAlign="Center" ForeColor="White"
								BackColor="#000099"></HeaderStyle>
							<Columns>
								<asp:BoundColumn Visible="False" DataField="NumEmpresa"></asp:BoundColumn>
								<asp:TemplateColumn>
									<ItemTemplate>
										<uc1:movimientosdiarios_empresa id="Movimientosdiarios1" runat="server"></uc1:movimientosdiarios_empresa>
									</ItemTemplate>
								</asp:TemplateColumn>
							</Columns>
							<PagerStyle Mode="NumericPages"></PagerStyle>
						</asp:datagrid>
					</td>
				</tr>
				<tr>
					<td align="right">
						<table>
							<tr>
								<td>
									<table cellSpacing="0" cellPadding="1" width="250" border="0">
										<tr>
											<td><FONT size="2">Total Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalPagos" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
											<td>|</td>
											<td><FONT size="2">Total Cargos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCargos" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
												<td><FONT size="2">Total Movimientos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalMovimientos" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
										<tr>
											<td><FONT size="2">Total Canc. Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCancPagos" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
											<td><FONT size="2">Total Abonos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalAbonos" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
												<td><FONT size="2">Movs - Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LSaldo" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
									</table>
								</td>
							</tr>
						</table>
					</td>
				</tr>
				<tr>
					<td align="middle">
						<font size="4">Selvoto</font>
					</td>
				</tr>
				<tr>
					<td align="middle">
						<asp:datagrid id="DatosEmpresa2" Runat="server" AutoGenerateColumns="False" Font-Names="Verdana"
							Font-Size="XX-Small" ShowHeader="False" HorizontalAlign="Center" Width="100%" BackColor="LightSteelBlue">
							<ItemStyle Font-Size="XX-Small" Wrap="False"></ItemStyle>
							<HeaderStyle Font-Bold="True" Font-Names="Verdana" Wrap="False" HorizontalAlign="Center" ForeColor="White"
								BackColor="#000099"></HeaderStyle>
							<Columns>
								<asp:BoundColumn Visible="False" DataField="NumEmpresa"></asp:BoundColumn>
								<asp:TemplateColumn>
									<ItemTemplate>
										<uc1:movimientosdiarios_empresa id="Movimientosdiarios2" runat="server"></uc1:movimientosdiarios_empresa>
									</ItemTemplate>
								</asp:TemplateColumn>
							</Columns>
							<PagerStyle Mode="NumericPages"></PagerStyle>
						</asp:datagrid>
					</td>
				</tr>
				<tr>
					<td align="right">
						<table>
							<tr>
								<td>
									<table cellSpacing="0" cellPadding="1" width="250" style="BORDER-COLLAPSE: collapse"
										borderColor="#000000" border="0">
										<tr>
											<td><FONT size="2">Total Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalPagos2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
											<td>|</td>
											<td><FONT size="2">Total Cargos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCargos2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
												<td><FONT size="2">Total Movimientos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalMovimientos2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
										<tr>
											<td><FONT size="2">Total Canc. Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCancPagos2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
											<td><FONT size="2">Total Abonos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalAbonos2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
												<td><FONT size="2">Movs - Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LSaldo2" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
										<tr>
											<td><FONT size="2">Total Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalPagos3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
											<td>|</td>
											<td><FONT size="2">Total Cargos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCargos3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
												<td><FONT size="2">Total Movimientos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalMovimientos3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
										<tr>
											<td><FONT size="2">Total Canc. Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalCancPagos3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
											<td><FONT size="2">Total Abonos</FONT></td>
											<td align="right">
												<asp:Label id="LTotalAbonos3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
												<td>|</td>
											<td><FONT size="2">Movs - Pagos</FONT></td>
											<td align="right">
												<asp:Label id="LSaldo3" Runat="server" Font-Bold="True" Font-Size="Smaller">0</asp:Label></td>
										</tr>
									</table>
								</td>
							</tr>
						</table>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
