<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.vehiculos_modifica_vehiculos" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Modificacion Masiva de Vehiculos</title>
<script type="text/javascript">
// Day and hour boxes: group 2 the week (S2, 7), 4 the month (M2, 31), 5 the hours (H1, 24), each kept
// in its hidden field as a string of 0/1.
var grupos = { 2: ['S2', 7, 'VarDiasAutorizadosSemanal'], 4: ['M2', 31, 'VarDiasAutorizadosMensual'], 5: ['H1', 24, 'VarHorasAutorizadas'] };
function caja(g, i) { return document.getElementById(grupos[g][0] + i); }
function QuitarTodos(g) { for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = false; }
function SeleccionarTodos(g) { for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = true; }
// Shows table <tabla>n and hides the other one.
function ver(tabla, n) {
  document.getElementById(tabla + '1').style.display = n == 1 ? '' : 'none';
  document.getElementById(tabla + '2').style.display = n == 2 ? '' : 'none';
}
function cargar() {
  for (var g in grupos) {
    var v = document.getElementById(grupos[g][2]).value;
    for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = v.charAt(i - 1) == '1';
  }
}
// Moves the selected products from one list to the other.
function pasar(de, a) {
  de = document.getElementById(de); a = document.getElementById(a);
  for (var i = de.options.length - 1; i >= 0; i--) if (de.options[i].selected) a.appendChild(de.options[i]);
}
// Before Aceptar: the boxes go into their hidden fields and every authorised product is sent.
function guardar() {
  for (var g in grupos) {
    var v = '';
    for (var i = 1; i <= grupos[g][1]; i++) v += caja(g, i).checked ? '1' : '0';
    document.getElementById(grupos[g][2]).value = v;
  }
  var p = document.getElementById('ProductosAut');
  for (var i = 0; i < p.options.length; i++) p.options[i].selected = true;
}
</script>
</head>
<body onload="cargar();">
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="VarHorasAutorizadas" runat="server" />
<input type="hidden" id="VarDiasAutorizadosMensual" runat="server" />
<input type="hidden" id="VarDiasFacturacionMensual" runat="server" />
<input type="hidden" id="VarDiasFacturacionSemanal" runat="server" />
<input type="hidden" id="VarDiasAutorizadosSemanal" runat="server" />
<input type="hidden" id="CLocalizacion" runat="server" />
<input type="hidden" id="Avance" runat="server" />
<asp:TextBox id="CNumVehiculo" runat="server" />
<asp:TextBox id="CDescripcion" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<table id="Table2" runat="server">
<tr><td>Empresa: <asp:TextBox id="CNumEmpresa" runat="server" /></td>
<td><asp:Label id="CRazonSocial" runat="server" /></td>
<td><asp:Label id="CSiglas" runat="server" /></td>
<td><asp:Label id="CRFC" runat="server" /></td>
<td><input type="button" id="BtnCambiarEmpresa" value="Cambiar Empresa" runat="server" /></td></tr>
</table>
<p><input type="checkbox" id="CheckBox1" runat="server" /> Secuencia de Despacho: <asp:DropDownList id="CSecDespVehi" runat="server" /></p>
<p><input type="checkbox" id="CheckBox2" runat="server" /> Tipo de Saldo: <asp:DropDownList id="CTipoSaldo" runat="server" /></p>
<p><input type="checkbox" id="CheckBox3" runat="server" /> Tipo de Periodo: <asp:DropDownList id="CTipoPeriodo" runat="server" />
Carga Maxima por Periodo: <asp:TextBox id="CCargaMaxPeriodo" runat="server" />
<asp:DropDownList id="CUnidadDeSaldo" runat="server" />
<asp:RequiredFieldValidator id="Requiredfieldvalidator1" runat="server" ControlToValidate="CCargaMaxPeriodo" ErrorMessage="*" />
<asp:RangeValidator id="Rangevalidator1" runat="server" ControlToValidate="CCargaMaxPeriodo" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p><input type="checkbox" id="CheckBox4" runat="server" /> Carga Maxima por Venta: <asp:TextBox id="CCargaMax" runat="server" />
<asp:TextBox id="Litros" runat="server" />
<asp:RequiredFieldValidator id="VCargaMax" runat="server" ControlToValidate="CCargaMax" ErrorMessage="*" />
<asp:RangeValidator id="RECargaMax" runat="server" ControlToValidate="CCargaMax" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p><input type="checkbox" id="CheckBox5" runat="server" /> Fecha de Caducidad: <input type="text" id="CFechaCaducidad" title="DD/MM/YYYY" runat="server" />
<asp:RequiredFieldValidator id="VFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" ErrorMessage="*" />
<asp:CompareValidator id="REFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" Type="Date" Operator="DataTypeCheck" ErrorMessage="*" /></p>
<p><input type="checkbox" id="CheckBox6" runat="server" /> Dias Autorizados:
<input type="radio" id="RadioDiasAutorizados1" name="RadioDiasAutorizados" runat="server" /> Del Mes
<input type="radio" id="RadioDiasAutorizados2" name="RadioDiasAutorizados" runat="server" /> De la Semana</p>
<table id="TDiasAutorizados1">
<tr><td><input type="checkbox" id="TodosM2" onclick="NingunoM2.checked=false;SeleccionarTodos(4)" runat="server" /> <asp:Label id="LMes2" runat="server" Text="Dias del Mes" /> <input type="checkbox" id="NingunoM2" onclick="TodosM2.checked=false;QuitarTodos(4)" runat="server" /></td></tr>
<tr><td><input type="checkbox" id="M21" runat="server" /><input type="checkbox" id="M22" runat="server" /><input type="checkbox" id="M23" runat="server" /><input type="checkbox" id="M24" runat="server" /><input type="checkbox" id="M25" runat="server" /><input type="checkbox" id="M26" runat="server" /><input type="checkbox" id="M27" runat="server" /><input type="checkbox" id="M28" runat="server" /><input type="checkbox" id="M29" runat="server" /><input type="checkbox" id="M210" runat="server" /><input type="checkbox" id="M211" runat="server" /><input type="checkbox" id="M212" runat="server" /><input type="checkbox" id="M213" runat="server" /><input type="checkbox" id="M214" runat="server" /><input type="checkbox" id="M215" runat="server" /><input type="checkbox" id="M216" runat="server" /><input type="checkbox" id="M217" runat="server" /><input type="checkbox" id="M218" runat="server" /><input type="checkbox" id="M219" runat="server" /><input type="checkbox" id="M220" runat="server" /><input type="checkbox" id="M221" runat="server" /><input type="checkbox" id="M222" runat="server" /><input type="checkbox" id="M223" runat="server" /><input type="checkbox" id="M224" runat="server" /><input type="checkbox" id="M225" runat="server" /><input type="checkbox" id="M226" runat="server" /><input type="checkbox" id="M227" runat="server" /><input type="checkbox" id="M228" runat="server" /><input type="checkbox" id="M229" runat="server" /><input type="checkbox" id="M230" runat="server" /><input type="checkbox" id="M231" runat="server" /></td></tr>
</table>
<table id="TDiasAutorizados2">
<tr><td><input type="checkbox" id="TodosS2" onclick="NingunoS2.checked=false;SeleccionarTodos(2)" runat="server" /> <asp:Label id="LSemana2" runat="server" Text="Dias de la Semana" /> <input type="checkbox" id="NingunoS2" onclick="TodosS2.checked=false;QuitarTodos(2)" runat="server" /></td></tr>
<tr><td><input type="checkbox" id="S21" runat="server" /><input type="checkbox" id="S22" runat="server" /><input type="checkbox" id="S23" runat="server" /><input type="checkbox" id="S24" runat="server" /><input type="checkbox" id="S25" runat="server" /><input type="checkbox" id="S26" runat="server" /><input type="checkbox" id="S27" runat="server" /></td></tr>
</table>
<p><input type="checkbox" id="CheckBox7" runat="server" /> Horas Autorizadas:
<input type="checkbox" id="TodosH1" onclick="NingunoH1.checked=false;SeleccionarTodos(5)" runat="server" /> <asp:Label id="LHoras1" runat="server" Text="Horas" /> <input type="checkbox" id="NingunoH1" onclick="TodosH1.checked=false;QuitarTodos(5)" runat="server" /><br />
<input type="checkbox" id="H11" runat="server" /><input type="checkbox" id="H12" runat="server" /><input type="checkbox" id="H13" runat="server" /><input type="checkbox" id="H14" runat="server" /><input type="checkbox" id="H15" runat="server" /><input type="checkbox" id="H16" runat="server" /><input type="checkbox" id="H17" runat="server" /><input type="checkbox" id="H18" runat="server" /><input type="checkbox" id="H19" runat="server" /><input type="checkbox" id="H110" runat="server" /><input type="checkbox" id="H111" runat="server" /><input type="checkbox" id="H112" runat="server" /><input type="checkbox" id="H113" runat="server" /><input type="checkbox" id="H114" runat="server" /><input type="checkbox" id="H115" runat="server" /><input type="checkbox" id="H116" runat="server" /><input type="checkbox" id="H117" runat="server" /><input type="checkbox" id="H118" runat="server" /><input type="checkbox" id="H119" runat="server" /><input type="checkbox" id="H120" runat="server" /><input type="checkbox" id="H121" runat="server" /><input type="checkbox" id="H122" runat="server" /><input type="checkbox" id="H123" runat="server" /><input type="checkbox" id="H124" runat="server" /></p>
<p><input type="checkbox" id="CheckBox8" runat="server" /> Productos Autorizados:
<select id="ProductosDisp" multiple="true" size="6" runat="server"></select>
<input type="button" value="&gt;" onclick="pasar('ProductosDisp','ProductosAut')" />
<input type="button" value="&lt;" onclick="pasar('ProductosAut','ProductosDisp')" />
<select id="ProductosAut" multiple="true" size="6" runat="server"></select></p>
<p><input type="checkbox" id="CheckBox9" runat="server" /> Opciones: <input type="text" id="COpcion1Vehi" size="1" runat="server" /><input type="text" id="COpcion2Vehi" size="1" runat="server" /><input type="text" id="COpcion3Vehi" size="1" runat="server" /><input type="text" id="COpcion4Vehi" size="1" runat="server" /><input type="text" id="COpcion5Vehi" size="1" runat="server" /><input type="text" id="COpcion6Vehi" size="1" runat="server" /><input type="text" id="COpcion7Vehi" size="1" runat="server" /><input type="text" id="COpcion8Vehi" size="1" runat="server" /><input type="text" id="COpcion9Vehi" size="1" runat="server" /><input type="text" id="COpcion10Vehi" size="1" runat="server" /></p>
<p><input type="checkbox" id="CheckBox10" runat="server" /> Estado Operacional: <asp:DropDownList id="ddEstadoOper" runat="server" DataTextField="Descripcion" DataValueField="EstadoOper" /></p>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" OnClientClick="guardar();" />
<input type="button" id="BtnCancelar" value="Cancelar" onclick="history.back();" runat="server" /></p>
</form>
</body>
</html>
