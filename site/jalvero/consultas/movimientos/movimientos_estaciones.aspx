<%@ Page Language="vb" AutoEventWireup="false" AspCompat="true" CodeBehind="movimientos_estaciones.aspx.vb" Inherits="centro.movimientos_estaciones" %>
<HTML>
	<HEAD>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<script>
		function subm()
		{
			
		}
		</script>
	</HEAD>
	<body id="Cuerpo" runat="server">
		<form id="forma" name="forma" runat="server" onsubmit="subm();">
			<INPUT type="hidden" id="idenvalidar" name="idenvalidar" runat="server">
<input type="hidden" id="idenvalidar2" name="idenvalidar2" runat="server">
<input type="hidden" id="ad" name="ad" runat="server">
<input type="hidden" id="na" name="na" runat="server">
<input type="hidden" id="ur" name="ur" runat="server">
<input type="hidden" id="adaptador" name="adaptador" runat="server">
<input type="hidden" id="opcion" name="opcion" runat="server">

			<table width="100%" align="center">
				<tr>
					<td><IMG src="/centro/design/radeccentro2.gif"></td>
					<td>
						<P align="center"><asp:label id="Titulo" Runat="server" Font-Size="Medium">Estaciones Disponibles</asp:label></P>
					</td>
				</tr>
				<tr>
					<td colSpan="2">
						<hr>
						<asp:TextBox id="CNumUsuario" runat="server" Visible="False" Columns="1"></asp:TextBox>
						<asp:TextBox id="CNumEs" runat="server" Visible="False" Columns="1"></asp:TextBox><asp:TextBox id="CNumCentro" runat="server" Visible="False" Columns="1"></asp:TextBox></td>
				<tr>
					<td align="middle" colSpan="2">
						<asp:datagrid id="DatosEmpresa" runat="server" Width="95%" HorizontalAlign="Center" AutoGenerateColumns="False"
							Font-Names="Verdana" Font-Size="XSmall"
							PageSize="3" ShowFooter="True" Height="90">
							<HeaderStyle Font-Bold="True" Font-Names="Verdana" HorizontalAlign="Center" Wrap="False" ForeColor="White"
								BackColor="#000099"></HeaderStyle>
							<Columns>
								<asp:BoundColumn DataField="NumEs" HeaderText="No. ES">
									<ItemStyle HorizontalAlign="Center"></ItemStyle>
								</asp:BoundColumn>
								<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social">
									<ItemStyle HorizontalAlign="Center"></ItemStyle>
								</asp:BoundColumn>
								<asp:BoundColumn Visible="False" DataField="DirIPConexion">
									<ItemStyle HorizontalAlign="Center"></ItemStyle>
								</asp:BoundColumn>
								<asp:ButtonColumn Text="Elegir" ButtonType="PushButton" HeaderText="Aceptar" CommandName="Select">
									<HeaderStyle Width="10%"></HeaderStyle>
									<ItemStyle HorizontalAlign="Center"></ItemStyle>
								</asp:ButtonColumn>
							</Columns>
							<PagerStyle Mode="NumericPages"></PagerStyle>
						</asp:datagrid>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
