<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="comprobante_modificacion.aspx.vb" Inherits="centro.comprobante_modificacion" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<HTML>
	<HEAD>
		<title>comprobante_modificacion</title>
		<script>
		function marcar(prefijo, valor)
		{
			for (var i = 1; i <= valor.length; i++)
				document.getElementById(prefijo + i).checked = valor.charAt(i - 1) == '1';
		}
		function imprimir()
		{
			marcar('S2', document.getElementById('VarDiasAutorizadosSemanal').value);
			marcar('M2', document.getElementById('VarDiasAutorizadosMensual').value);
			marcar('H1', document.getElementById('VarHorasAutorizadas').value);
			window.print();
			regresar();
		}
		function regresar()
		{
			location = '<%=Session("URL")%>'
		}
		</script>
	</HEAD>
	<body onload="imprimir();">
		<form id="forma" method="post" runat="server">
			<input id="VarHorasAutorizadas" type="hidden" runat="server">
			<input id="VarDiasAutorizadosMensual" type="hidden" runat="server">
			<input id="VarDiasAutorizadosSemanal" type="hidden" runat="server">
			<table>
				<tr><td><asp:label id="LRazonSocialES" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LDireccionES" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LCiudadES" runat="server"></asp:label></td><td><asp:label id="LTelefonoES" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LRFCES" runat="server"></asp:label></td><td><asp:label id="LFaxES" runat="server"></asp:label></td></tr>
				<tr><td>Fecha: <asp:label id="LFecha" runat="server"></asp:label></td><td>Usuario: <asp:label id="LUsuario" runat="server"></asp:label></td></tr>
				<tr><td>Datos de la Empresa</td></tr>
				<tr><td><asp:label id="LRazonSocial" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LDireccion" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LCiudad" runat="server"></asp:label></td><td><asp:label id="LTelefono" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LRFC" runat="server"></asp:label></td><td><asp:label id="LFax" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LDatos" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LNombre" runat="server"></asp:label></td><td><asp:label id="LPlacas" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LEstadoOper" runat="server"></asp:label></td><td><asp:label id="LDepto" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LFolio" runat="server"></asp:label></td><td><asp:label id="LDescripcion" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LPresupuestoAnt" runat="server"></asp:label></td><td><asp:label id="CCreditoMax" runat="server"></asp:label></td></tr>
				<tr><td><asp:label id="LPresupuesto" runat="server"></asp:label></td><td><asp:label id="LPresupuesto2" runat="server"></asp:label></td></tr>
				<tr><td>Tipo de Saldo: <asp:label id="CTipoSaldo" runat="server"></asp:label></td><td>Unidad de Saldo: <asp:label id="CUnidadDeSaldo" runat="server"></asp:label></td></tr>
				<tr><td>Secuencia de Despacho: <asp:label id="CSecDespCond" runat="server"></asp:label></td><td>Fecha de Caducidad: <asp:label id="CFechaCaducidad" runat="server"></asp:label></td></tr>
				<tr><td>Carga M&aacute;xima: <asp:label id="CCargaMax" runat="server"></asp:label></td><td>Productos Autorizados: <asp:label id="ProductosAut" runat="server"></asp:label></td></tr>
			</table>
			<table style="display:<%=Session("PresupuestoDisponible")%>">
				<tr><td>Presupuesto Manual: <asp:label id="CPresupuestoManual" runat="server"></asp:label></td></tr>
			</table>
			<table style="display:<%=Session("OlvidandoSumando")%>">
				<tr><td>Tipo de Periodo: <asp:label id="CTipoPeriodo" runat="server"></asp:label></td><td>Ventas &Uacute;ltimo Periodo: <asp:label id="CVentasUltimoPeriodo" runat="server"></asp:label></td></tr>
			</table>
			<table style="display:<%=Session("CargaLibre")%>">
				<tr><td>Carga M&aacute;xima por Periodo: <asp:label id="CCargaMaxPeriodo" runat="server"></asp:label></td></tr>
			</table>
			<table>
				<tr><td>D&iacute;as Autorizados: <asp:textbox id="DiasAutorizados" runat="server"></asp:textbox></td></tr>
			</table>
			<table style="display:<%=Session("DiasSemanales")%>">
				<tr><td><input id="TodosS2" type="checkbox" runat="server"></td><td><asp:label id="LSemana2" runat="server"></asp:label></td><td><input id="NingunoS2" type="checkbox" runat="server"></td></tr>
				<tr><td><input id="S21" type="checkbox" runat="server"></td><td><input id="S22" type="checkbox" runat="server"></td><td><input id="S23" type="checkbox" runat="server"></td><td><input id="S24" type="checkbox" runat="server"></td><td><input id="S25" type="checkbox" runat="server"></td><td><input id="S26" type="checkbox" runat="server"></td><td><input id="S27" type="checkbox" runat="server"></td></tr>
			</table>
			<table style="display:<%=Session("DiasMensuales")%>">
				<tr><td><input id="TodosM2" type="checkbox" runat="server"></td><td><asp:label id="LMes2" runat="server"></asp:label></td><td><input id="NingunoM2" type="checkbox" runat="server"></td></tr>
				<tr><td><input id="M21" type="checkbox" runat="server"></td><td><input id="M22" type="checkbox" runat="server"></td><td><input id="M23" type="checkbox" runat="server"></td><td><input id="M24" type="checkbox" runat="server"></td><td><input id="M25" type="checkbox" runat="server"></td><td><input id="M26" type="checkbox" runat="server"></td><td><input id="M27" type="checkbox" runat="server"></td><td><input id="M28" type="checkbox" runat="server"></td><td><input id="M29" type="checkbox" runat="server"></td><td><input id="M210" type="checkbox" runat="server"></td><td><input id="M211" type="checkbox" runat="server"></td><td><input id="M212" type="checkbox" runat="server"></td><td><input id="M213" type="checkbox" runat="server"></td><td><input id="M214" type="checkbox" runat="server"></td><td><input id="M215" type="checkbox" runat="server"></td><td><input id="M216" type="checkbox" runat="server"></td><td><input id="M217" type="checkbox" runat="server"></td><td><input id="M218" type="checkbox" runat="server"></td><td><input id="M219" type="checkbox" runat="server"></td><td><input id="M220" type="checkbox" runat="server"></td><td><input id="M221" type="checkbox" runat="server"></td><td><input id="M222" type="checkbox" runat="server"></td><td><input id="M223" type="checkbox" runat="server"></td><td><input id="M224" type="checkbox" runat="server"></td><td><input id="M225" type="checkbox" runat="server"></td><td><input id="M226" type="checkbox" runat="server"></td><td><input id="M227" type="checkbox" runat="server"></td><td><input id="M228" type="checkbox" runat="server"></td><td><input id="M229" type="checkbox" runat="server"></td><td><input id="M230" type="checkbox" runat="server"></td><td><input id="M231" type="checkbox" runat="server"></td></tr>
			</table>
			<table>
				<tr><td><input id="TodosH1" type="checkbox" runat="server"></td><td><asp:label id="LHoras1" runat="server"></asp:label></td><td><input id="NingunoH1" type="checkbox" runat="server"></td></tr>
				<tr><td><input id="H11" type="checkbox" runat="server"></td><td><input id="H12" type="checkbox" runat="server"></td><td><input id="H13" type="checkbox" runat="server"></td><td><input id="H14" type="checkbox" runat="server"></td><td><input id="H15" type="checkbox" runat="server"></td><td><input id="H16" type="checkbox" runat="server"></td><td><input id="H17" type="checkbox" runat="server"></td><td><input id="H18" type="checkbox" runat="server"></td><td><input id="H19" type="checkbox" runat="server"></td><td><input id="H110" type="checkbox" runat="server"></td><td><input id="H111" type="checkbox" runat="server"></td><td><input id="H112" type="checkbox" runat="server"></td><td><input id="H113" type="checkbox" runat="server"></td><td><input id="H114" type="checkbox" runat="server"></td><td><input id="H115" type="checkbox" runat="server"></td><td><input id="H116" type="checkbox" runat="server"></td><td><input id="H117" type="checkbox" runat="server"></td><td><input id="H118" type="checkbox" runat="server"></td><td><input id="H119" type="checkbox" runat="server"></td><td><input id="H120" type="checkbox" runat="server"></td><td><input id="H121" type="checkbox" runat="server"></td><td><input id="H122" type="checkbox" runat="server"></td><td><input id="H123" type="checkbox" runat="server"></td><td><input id="H124" type="checkbox" runat="server"></td></tr>
				<tr><td><asp:label id="LBitacora" runat="server"></asp:label></td></tr>
				<tr><td><input id="BtnCancelar" type="button" value="Regresar" runat="server" onclick="regresar();"></td></tr>
			</table>
		</form>
	</body>
</HTML>
