<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.consulta_empresa_remoto" %>
<html>
<head><title>Consulta de Empresa</title>
<script type="text/javascript">
function el(id) { return document.getElementById(id); }
// Shows or hides panel t_n (T1_11 weekly / T1_12 monthly billing days; T2_4 weekly / T2_5 monthly authorised days, T2_6 products, T2_7 hours).
function ver(t, n) { var p = el(t + '_' + n); p.style.display = p.style.display == 'none' ? '' : 'none'; }
function marcar(g, n, v) { for (var i = 1; i <= n; i++) el(g + i).checked = v; }
// Checks each group's boxes from its mask ('1' = day or hour allowed).
function cargar() {
    var m = [['S1', 'VarDiasFacturacionSemanal'], ['M1', 'VarDiasFacturacionMensual'], ['S2', 'VarDiasAutorizadosSemanal'], ['M2', 'VarDiasAutorizadosMensual'], ['H1', 'VarHorasAutorizadas']];
    for (var k = 0; k < m.length; k++) { var v = el(m[k][1]).value; for (var i = 1; i <= v.length; i++) el(m[k][0] + i).checked = v.charAt(i - 1) == '1'; }
}
</script></head>
<body onload="cargar()">
<form id="forma" method="post" runat="server">
<h3><asp:Label id="Titulo" runat="server">Consulta de Empresa</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<input type="hidden" id="VarHorasAutorizadas" runat="server" />
<input type="hidden" id="VarDiasAutorizadosMensual" runat="server" />
<input type="hidden" id="VarDiasAutorizadosSemanal" runat="server" />
<input type="hidden" id="VarDiasFacturacionMensual" runat="server" />
<input type="hidden" id="VarDiasFacturacionSemanal" runat="server" />
<p>RazonSocial: <asp:Label id="CRazonSocial" runat="server" /><br />
Siglas: <asp:Label id="CSiglas" runat="server" /><br />
Direccion: <asp:Label id="CDireccion" runat="server" /><br />
Colonia: <asp:Label id="CColonia" runat="server" /><br />
Ciudad: <asp:Label id="CCiudad" runat="server" /><br />
Estado: <asp:Label id="CEstado" runat="server" /><br />
CodigoPostal: <asp:Label id="CCodigoPostal" runat="server" /><br />
RFC: <asp:Label id="CRFC" runat="server" /><br />
Telefono: <asp:Label id="CTelefono" runat="server" /><br />
Fax: <asp:Label id="CFax" runat="server" /><br />
CodAccesoRem: <asp:Label id="CCodAccesoRem" runat="server" /><br />
TipoEmpresa: <asp:Label id="CTipoEmpresa" runat="server" /><br />
EstadoOper: <asp:Label id="CEstadoOper" runat="server" /><br />
CreditoMaximo: <asp:Label id="CCreditoMaximo" runat="server" /><br />
Saldo: <asp:Label id="CSaldo" runat="server" /><br />
SaldoEnProceso: <asp:Label id="CSaldoEnProceso" runat="server" /><br />
DiasCreditoFact: <asp:Label id="CDiasCreditoFact" runat="server" /><br />
NumConductores: <asp:Label id="CNumConductores" runat="server" /><br />
NumVehiculos: <asp:Label id="CNumVehiculos" runat="server" /><br />
SecDespCond: <asp:Label id="CSecDespCond" runat="server" /><br />
SecDespVehi: <asp:Label id="CSecDespVehi" runat="server" /><br />
TipoPeriodo: <asp:Label id="CTipoPeriodo" runat="server" /><br />
CargaMaxPeriodo: <asp:Label id="CCargaMaxPeriodo" runat="server" /><br />
UnidadDeSaldo: <asp:Label id="CUnidadDeSaldo" runat="server" /><br />
TipoSaldo: <asp:Label id="CTipoSaldo" runat="server" /><br />
FechaCaducidad: <asp:Label id="CFechaCaducidad" runat="server" /><br />
CargaMaxpVenta: <asp:Label id="CCargaMaxpVenta" runat="server" /><br />
</p>
<p><input type="button" id="BtnDF" runat="server" /> <asp:TextBox id="DiasFacturacion" runat="server" /> <input type="button" id="Button1" runat="server" value="Cerrar" onclick="el('T1_11').style.display='none';el('T1_12').style.display='none'" /></p>
<div id="T1_11" style="display:none">
<p><asp:Label id="LSemana1" runat="server" /><br />
<input type="checkbox" id="TodosS1" runat="server" onclick="marcar('S1',7,true)" />Todos
<input type="checkbox" id="NingunoS1" runat="server" onclick="marcar('S1',7,false)" />Ninguno<br />
<input type="checkbox" id="S11" runat="server" />1 <input type="checkbox" id="S12" runat="server" />2 <input type="checkbox" id="S13" runat="server" />3 <input type="checkbox" id="S14" runat="server" />4 <input type="checkbox" id="S15" runat="server" />5 <input type="checkbox" id="S16" runat="server" />6 <input type="checkbox" id="S17" runat="server" />7</p>
</div>
<div id="T1_12" style="display:none">
<p><asp:Label id="LMes1" runat="server" /><br />
<input type="checkbox" id="TodosM1" runat="server" onclick="marcar('M1',31,true)" />Todos
<input type="checkbox" id="NingunoM1" runat="server" onclick="marcar('M1',31,false)" />Ninguno<br />
<input type="checkbox" id="M11" runat="server" />1 <input type="checkbox" id="M12" runat="server" />2 <input type="checkbox" id="M13" runat="server" />3 <input type="checkbox" id="M14" runat="server" />4 <input type="checkbox" id="M15" runat="server" />5 <input type="checkbox" id="M16" runat="server" />6 <input type="checkbox" id="M17" runat="server" />7 <input type="checkbox" id="M18" runat="server" />8 <input type="checkbox" id="M19" runat="server" />9 <input type="checkbox" id="M110" runat="server" />10 <input type="checkbox" id="M111" runat="server" />11 <input type="checkbox" id="M112" runat="server" />12 <input type="checkbox" id="M113" runat="server" />13 <input type="checkbox" id="M114" runat="server" />14 <input type="checkbox" id="M115" runat="server" />15 <input type="checkbox" id="M116" runat="server" />16 <input type="checkbox" id="M117" runat="server" />17 <input type="checkbox" id="M118" runat="server" />18 <input type="checkbox" id="M119" runat="server" />19 <input type="checkbox" id="M120" runat="server" />20 <input type="checkbox" id="M121" runat="server" />21 <input type="checkbox" id="M122" runat="server" />22 <input type="checkbox" id="M123" runat="server" />23 <input type="checkbox" id="M124" runat="server" />24 <input type="checkbox" id="M125" runat="server" />25 <input type="checkbox" id="M126" runat="server" />26 <input type="checkbox" id="M127" runat="server" />27 <input type="checkbox" id="M128" runat="server" />28 <input type="checkbox" id="M129" runat="server" />29 <input type="checkbox" id="M130" runat="server" />30 <input type="checkbox" id="M131" runat="server" />31</p>
</div>
<asp:DataGrid id="Deptos" runat="server" AllowPaging="True" PageSize="10" />
<p><input type="radio" id="RadioDiasAutorizados1" name="RadioDiasAutorizados" runat="server" />Semanal
<input type="radio" id="RadioDiasAutorizados2" name="RadioDiasAutorizados" runat="server" />Mensual</p>
<p><input type="button" id="BtnDiasAutorizados" runat="server" /> <asp:TextBox id="DiasAutorizados" runat="server" />
<input type="button" id="BtnProductosAutorizados" runat="server" value="Productos Autorizados" />
<input type="button" id="BtnHorasAutorizadas" runat="server" value="Horas Autorizadas" /></p>
<div id="T2_4" style="display:none">
<p><asp:Label id="LSemana2" runat="server" /><br />
<input type="checkbox" id="TodosS2" runat="server" onclick="marcar('S2',7,true)" />Todos
<input type="checkbox" id="NingunoS2" runat="server" onclick="marcar('S2',7,false)" />Ninguno<br />
<input type="checkbox" id="S21" runat="server" />1 <input type="checkbox" id="S22" runat="server" />2 <input type="checkbox" id="S23" runat="server" />3 <input type="checkbox" id="S24" runat="server" />4 <input type="checkbox" id="S25" runat="server" />5 <input type="checkbox" id="S26" runat="server" />6 <input type="checkbox" id="S27" runat="server" />7</p>
</div>
<div id="T2_5" style="display:none">
<p><asp:Label id="LMes2" runat="server" /><br />
<input type="checkbox" id="TodosM2" runat="server" onclick="marcar('M2',31,true)" />Todos
<input type="checkbox" id="NingunoM2" runat="server" onclick="marcar('M2',31,false)" />Ninguno<br />
<input type="checkbox" id="M21" runat="server" />1 <input type="checkbox" id="M22" runat="server" />2 <input type="checkbox" id="M23" runat="server" />3 <input type="checkbox" id="M24" runat="server" />4 <input type="checkbox" id="M25" runat="server" />5 <input type="checkbox" id="M26" runat="server" />6 <input type="checkbox" id="M27" runat="server" />7 <input type="checkbox" id="M28" runat="server" />8 <input type="checkbox" id="M29" runat="server" />9 <input type="checkbox" id="M210" runat="server" />10 <input type="checkbox" id="M211" runat="server" />11 <input type="checkbox" id="M212" runat="server" />12 <input type="checkbox" id="M213" runat="server" />13 <input type="checkbox" id="M214" runat="server" />14 <input type="checkbox" id="M215" runat="server" />15 <input type="checkbox" id="M216" runat="server" />16 <input type="checkbox" id="M217" runat="server" />17 <input type="checkbox" id="M218" runat="server" />18 <input type="checkbox" id="M219" runat="server" />19 <input type="checkbox" id="M220" runat="server" />20 <input type="checkbox" id="M221" runat="server" />21 <input type="checkbox" id="M222" runat="server" />22 <input type="checkbox" id="M223" runat="server" />23 <input type="checkbox" id="M224" runat="server" />24 <input type="checkbox" id="M225" runat="server" />25 <input type="checkbox" id="M226" runat="server" />26 <input type="checkbox" id="M227" runat="server" />27 <input type="checkbox" id="M228" runat="server" />28 <input type="checkbox" id="M229" runat="server" />29 <input type="checkbox" id="M230" runat="server" />30 <input type="checkbox" id="M231" runat="server" />31</p>
</div>
<div id="T2_6" style="display:none"><asp:ListBox id="ProductosAut" runat="server" /></div>
<div id="T2_7" style="display:none">
<p><asp:Label id="LHoras1" runat="server" /><br />
<input type="checkbox" id="TodosH1" runat="server" onclick="marcar('H1',24,true)" />Todos
<input type="checkbox" id="NingunoH1" runat="server" onclick="marcar('H1',24,false)" />Ninguno<br />
<input type="checkbox" id="H11" runat="server" />1 <input type="checkbox" id="H12" runat="server" />2 <input type="checkbox" id="H13" runat="server" />3 <input type="checkbox" id="H14" runat="server" />4 <input type="checkbox" id="H15" runat="server" />5 <input type="checkbox" id="H16" runat="server" />6 <input type="checkbox" id="H17" runat="server" />7 <input type="checkbox" id="H18" runat="server" />8 <input type="checkbox" id="H19" runat="server" />9 <input type="checkbox" id="H110" runat="server" />10 <input type="checkbox" id="H111" runat="server" />11 <input type="checkbox" id="H112" runat="server" />12 <input type="checkbox" id="H113" runat="server" />13 <input type="checkbox" id="H114" runat="server" />14 <input type="checkbox" id="H115" runat="server" />15 <input type="checkbox" id="H116" runat="server" />16 <input type="checkbox" id="H117" runat="server" />17 <input type="checkbox" id="H118" runat="server" />18 <input type="checkbox" id="H119" runat="server" />19 <input type="checkbox" id="H120" runat="server" />20 <input type="checkbox" id="H121" runat="server" />21 <input type="checkbox" id="H122" runat="server" />22 <input type="checkbox" id="H123" runat="server" />23 <input type="checkbox" id="H124" runat="server" />24</p>
</div>
</form>
</body>
</html>
