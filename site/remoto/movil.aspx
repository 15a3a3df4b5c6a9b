<%@ Page Language="vb" AutoEventWireup="false" Codebehind="movil.aspx.vb" Inherits="centro.movil" %>
<HTML>
	<HEAD>
		<title>Centro Selvoto Remoto</title>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<script>
		function validar()
		{	
			submitbuscar('');
		}		
		
		function validarENTER()
		{
			if (event.keyCode==13)
			{
				event.keyCode=11;
				event.returnValue=false;
			}
			else
			{
				return 0;
			}
		}
		</script>
	</HEAD>
	<body topMargin="0" leftMargin="0">
		<form id="forma" name="forma" method="post" runat="server">
			<br>
			<br>
			<table height="270" width="232" align="center" background="/centro/design/PantallaLogeo.gif">
				<tr>
					<td colspan="3" align="middle"><STRONG>CENTRO SELVOTO</STRONG></td>
				</tr>
				<tr>
					<td colspan="3" align="middle"><FONT><FONT size="2">Introduce RFC y Contraseña</FONT></FONT></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;</td>
				</tr>
				<tr>
					<td width="12"></td>
					<td><B><FONT color="#006600" size="2"> RFC:</FONT></B></td>
					<td width="12"></td>
				</tr>
				<tr>
					<td></td>
					<td>
						<asp:TextBox id="CRFC" runat="server" Width="170px" MaxLength="18" Columns="10" BorderStyle="Solid"
							BorderWidth="2px"></asp:TextBox>
						<asp:RequiredFieldValidator id="RequiredFieldValidator1" runat="server" ErrorMessage="*" ControlToValidate="CRFC"></asp:RequiredFieldValidator></td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td><B><FONT color="#006600" size="2">Contraseña:</FONT></B></td>
					<td></td>
				</tr>
				<tr>
					<td></td>
					<td>
						<asp:TextBox id="CClave" runat="server" Width="170px" MaxLength="10" TextMode="Password" Columns="10"
							BorderStyle="Solid" BorderWidth="2px" Text="1"></asp:TextBox>
						<asp:RequiredFieldValidator id="RequiredFieldValidator2" runat="server" ErrorMessage="*" ControlToValidate="CClave"></asp:RequiredFieldValidator>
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
					<td><STRONG><FONT color="#006600" size="2" face="Arial"> <input type="hidden" id="NumCentro" name="NumCentro" runat="server"></FONT></STRONG></td>
					<td></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;
						<asp:ImageButton id="BtnAceptar" runat="server" ImageUrl="/centro/design/AceptarLogin.gif"></asp:ImageButton>&nbsp;
						<img src="/centro/design/CancelarLogin.gif" onclick="window.close();"></td>
				</tr>
				<tr>
					<td colspan="3" align="middle">&nbsp;</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
