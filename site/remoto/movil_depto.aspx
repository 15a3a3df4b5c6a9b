<%@ Page language="vb" autoeventwireup="false" inherits="centro.movil_depto" CodeBehind="movil_depto.aspx.vb" %>
<HTML>
	<HEAD>
		<title>Sistema Selvoto REMOTO</title>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<script>
		function validar()
		{
			if (document.forma.CCodAccesoRemDepto.value == "")
			{
				alert("Debes Proporcionar el Codigo de Acceso Remoto Para el Departamento");
				return 0;
			}						
			window.returnValue = document.forma.CDepto.options[document.forma.CDepto.selectedIndex].value+"#"+document.forma.CCodAccesoRemDepto.value;
			window.close();
		}		
		</script>
	</HEAD>
	<body>
		<form id="forma" name="forma" method="post" runat="server">
			<table height="270" width="232" align="center" background="/centro/design/PantallaLogeo.gif">
				<tr>
					<td colspan="3" align="middle"><STRONG>CENTRO SELVOTO</STRONG></td>
				</tr>
				<tr>
					<td colspan="3" align="middle"><FONT><FONT size="2">Introduce Codigo para el Depto</FONT></FONT></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;</td>
				</tr>
				<tr>
					<td width="12"></td>
					<td><B><FONT color="#006600" size="2"> Departamento:</FONT></B></td>
					<td width="12"></td>
				</tr>
				<tr>
					<td></td>
					<td>
						<asp:DropDownList id="CDepto" runat="server"></asp:DropDownList></td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td><B><FONT color="#006600" size="2">Codigo:</FONT></B></td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td>
						<asp:TextBox id="CCodAccesoRemDepto" runat="server" MaxLength="10" TextMode="Password" Width="170px"
							BorderWidth="2px" BorderStyle="Solid" Columns="10">1</asp:TextBox>
						<asp:RequiredFieldValidator id="RequiredFieldValidator2" runat="server" ControlToValidate="CCodAccesoRemDepto"
							ErrorMessage="*"></asp:RequiredFieldValidator>
					</td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td><STRONG><FONT color="#006600" size="2" face="Arial"><FONT face="Verdana"> </FONT></FONT>
						</STRONG>
					</td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td><STRONG><FONT color="#006600" size="2" face="Arial"> <input id="NumEs" name="NumEs" type="hidden" runat="server"></FONT></STRONG></td>
					<td></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;
						<asp:ImageButton id="BtnAceptar" runat="server" ImageUrl="/centro/design/AceptarLogin.gif"></asp:ImageButton>&nbsp;
						<img src="/centro/design/CancelarLogin.gif" onclick="location='/centro/remoto/selvoto_remoto.aspx';"></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
