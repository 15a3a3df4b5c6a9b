<%@ Page Language="vb" AutoEventWireup="false" AspCompat="true" Debug="true" CodeBehind="nuevo_reporte_personalizado4.aspx.vb" Inherits="centro.nuevo_reporte_personalizado4" %>
<HTML>
<TITLE>Opciones SelvotoGmp</TITLE>
<head>
	<script language="javascript" src="/comunes/javascript/eventos.js"></script>
	<script language="javascript" src="/comunes/javascript/validadores.js"></script>
	<script language="javascript">
		OPC=0;
		opciongeneral=0;
		function subm(){
			return validar();
		}
	</script>
	<link rel="stylesheet" href="/stylos/estilos.css" type="text/css">
</head>
<body onload="CC('../../', 'comunes/arriba.asp');" vLink="blue" aLink="blue" link="blue" bgcolor="#FFFFFF" leftmargin="0" topmargin="0">
	<br>
		<br>
		<form id="forma" onsubmit="subm();" name="forma" runat="server">
			<input type="hidden" id="idenvalidar" runat="server" /><input type="hidden" id="idenvalidar2" runat="server" /><input type="hidden" id="ad" runat="server" /><input type="hidden" id="na" runat="server" /><input type="hidden" id="ur" runat="server" /><input type="hidden" id="adaptador" runat="server" /><input type="hidden" id="opcion" runat="server" />
			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:Label ID="Titulo" Runat="server"> Reporte Personalizado -> Paso 5<br>Formato para las Columnas</asp:Label></td>
				</tr>
				<tr>
					<td><asp:TextBox ID="CNumUsuario" Runat="server" Visible="False" Columns="1"></asp:TextBox><asp:TextBox ID="CNumFormatoReporte" Runat="server" Visible="False" Columns="1" style="Z-INDEX: 0"></asp:TextBox></td>
				<tr>
					<td>
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td>Datos Generales</td>
								<td width="20%">Usuario:
									<asp:Label ID="LUsuario" Runat="server" CssClass="Labels"></asp:Label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<table class="TablaAncha" align="center">
										<tr>
											<td>Descripcion</td>
											<td><asp:Label ID="CDescripcion" Runat="server" CssClass="Labels" Font-Bold="True">Label</asp:Label></td>
											<td></td>
											<td></td>
										</tr>
										<tr>
											<td></td>
											<td><asp:CheckBox ID="ChkDetallado" Runat="server" Enabled="False" Text="Detallado" Checked="True"></asp:CheckBox></td>
										<tr>
											<td colSpan="4">Columnas Generales</td>						
										</tr>
										<tr>
											<td colSpan="4" align="middle"><asp:datagrid id="DatosColumnasChar" style="Z-INDEX: 0" runat="server" ShowFooter="True" Width="95%" AutoGenerateColumns="False" Font-Size="XSmall" Font-Names="Verdana" HorizontalAlign="Center">
													<ItemStyle Wrap="False"></ItemStyle>
													<HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" HorizontalAlign="Center" ForeColor="White" BackColor="#000099"></HeaderStyle>
													<Columns>
														<asp:BoundColumn Visible="False" DataField="NumColumnaReporte"></asp:BoundColumn>
														<asp:BoundColumn DataField="Campo" HeaderText="Columna">
															<HeaderStyle Width="40%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
														</asp:BoundColumn>
														<asp:BoundColumn Visible="False" DataField="Tamano" HeaderText="Tamaño"></asp:BoundColumn>
														<asp:BoundColumn Visible="False" DataField="PosicionInicial" HeaderText="PosicionInicial"></asp:BoundColumn>
														<asp:TemplateColumn HeaderText="Tamaño">
															<HeaderStyle Width="15%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
															<ItemTemplate>
																<asp:TextBox ID="CTamano" Runat="server" Width="75px"></asp:TextBox>
															</ItemTemplate>
														</asp:TemplateColumn>
														<asp:TemplateColumn HeaderText="Posicion Inicial">
															<HeaderStyle Width="15%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
															<ItemTemplate>
																<asp:TextBox ID="CPosicionInicial" Runat="server" Width="75px"></asp:TextBox>
															</ItemTemplate>
														</asp:TemplateColumn>
													</Columns>
													<PagerStyle Mode="NumericPages"></PagerStyle>
												</asp:datagrid></td>
										</tr>
										<tr>
											<td colSpan="4">Columnas Numericas
											</td>
										</tr>
										<tr>
											<td colSpan="4" align="middle"><asp:datagrid id="DatosColumnasFloat" style="Z-INDEX: 0" runat="server" ShowFooter="True" Width="95%" AutoGenerateColumns="False" Font-Size="XSmall" Font-Names="Verdana" HorizontalAlign="Center">
													<ItemStyle Wrap="False"></ItemStyle>
													<HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" HorizontalAlign="Center" ForeColor="White" BackColor="#000099"></HeaderStyle>
													<Columns>
														<asp:BoundColumn Visible="False" DataField="NumColumnaReporte"></asp:BoundColumn>
														<asp:BoundColumn DataField="Campo" HeaderText="Columna">
															<HeaderStyle Width="40%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
														</asp:BoundColumn>
														<asp:BoundColumn Visible="False" DataField="Tamano" HeaderText="Tamaño"></asp:BoundColumn>
														<asp:BoundColumn Visible="False" DataField="Decimales" HeaderText="Decimales"></asp:BoundColumn>
														<asp:TemplateColumn HeaderText="Tamaño">
															<HeaderStyle Width="15%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
															<ItemTemplate>
																<asp:TextBox ID="CTamano" Runat="server" Width="75px"></asp:TextBox>
															</ItemTemplate>
														</asp:TemplateColumn>
														<asp:TemplateColumn HeaderText="Decimales">
															<HeaderStyle Width="15%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
															<ItemTemplate>
																<asp:TextBox ID="CDecimales" Runat="server" Width="75px"></asp:TextBox>
															</ItemTemplate>
														</asp:TemplateColumn>
													</Columns>
													<PagerStyle Mode="NumericPages"></PagerStyle>
												</asp:datagrid></td>
										</tr>
										<tr>
											<td colSpan="4">Columnas Datetime
											</td>
										</tr>
										<tr>
											<td colSpan="4" align="middle"><asp:datagrid id="DatosColumnasDateTime" style="Z-INDEX: 0" runat="server" ShowFooter="True" Width="95%" AutoGenerateColumns="False" Font-Size="XSmall" Font-Names="Verdana" HorizontalAlign="Center">
													<ItemStyle Wrap="False"></ItemStyle>
													<HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" HorizontalAlign="Center" ForeColor="White" BackColor="#000099"></HeaderStyle>
													<Columns>
														<asp:BoundColumn Visible="False" DataField="NumColumnaReporte"></asp:BoundColumn>
														<asp:BoundColumn DataField="Campo" HeaderText="Columna">
															<HeaderStyle Width="40%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
														</asp:BoundColumn>
														<asp:BoundColumn Visible="False" DataField="FormatoDateTime" HeaderText="FormatoDateTime"></asp:BoundColumn>
														<asp:TemplateColumn HeaderText="Formato">
															<HeaderStyle Width="15%"></HeaderStyle>
															<ItemStyle HorizontalAlign="Center"></ItemStyle>
															<ItemTemplate>
																<asp:TextBox ID="CFormatoDateTime" Runat="server" Width="191px"></asp:TextBox>
															</ItemTemplate>
														</asp:TemplateColumn>
													</Columns>
													<PagerStyle Mode="NumericPages"></PagerStyle>
												</asp:datagrid></td>
										</tr>
										<tr>
											<td></td>
											<td colspan="3">
												<asp:Button id="BtnAceptar" style="Z-INDEX: 0" runat="server" Text="Siguiente &gt;&gt;"></asp:Button></td>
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
