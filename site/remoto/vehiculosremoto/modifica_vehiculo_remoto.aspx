<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.modifica_vehiculo_remoto" %>
<html>
<head><title>Modificacion de Vehiculo</title>
<script type="text/javascript">
// Day and hour boxes: group 2 the week (S2, 7), 4 the month (M2, 31), 5 the hours (H1, 24), each kept
// in its hidden field as a string of 0/1.
var grupos = { 2: ['S2', 7, 'VarDiasAutorizadosSemanal'], 4: ['M2', 31, 'VarDiasAutorizadosMensual'], 5: ['H1', 24, 'VarHorasAutorizadas'] };
function caja(g, i) { return document.getElementById(grupos[g][0] + i); }
function QuitarTodos(g) { for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = false; }
function SeleccionarTodos(g) { for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = true; }
// Shows table T2<n> (5 week, 6 month, 7 products, 8 hours) and hides the others.
function ver(tabla, n) { for (var i = 5; i <= 8; i++) document.getElementById(tabla + i).style.display = i == n ? '' : 'none'; }
// The days button shows the table of the checked radio.
function cambiar_dias_autorizados(n) { ver('T2', document.getElementById('RadioDiasAutorizados2').checked ? 5 : n); }
// Balance types 0 and 1 keep period, period limit, unit and credit editable; the others don't.
function tipo_saldo(periodo, cargaPeriodo, unidad, credito, tipo) {
  var fijo = tipo == '0' || tipo == '1';
  periodo.disabled = !fijo; cargaPeriodo.disabled = !fijo; unidad.disabled = !fijo; credito.disabled = !fijo;
}
// Unit changed (0 pesos, 1 litres): amounts converted at the product's price, unit names copied.
function ajustar_presupuesto_disponible(unidad, credito, precio, t1, presupuesto, t2, cargaPeriodo, ventas, t3) {
  var f = unidad.value == '1' ? 1 / precio : precio;
  var campos = [credito, presupuesto, cargaPeriodo, ventas];
  for (var i = 0; i < campos.length; i++) if (campos[i].value != '') campos[i].value = Math.round(parseFloat(campos[i].value) * f * 100) / 100;
  var texto = unidad.options[unidad.selectedIndex].text;
  t1.value = texto; t2.value = texto; t3.value = texto;
}
// Period limit typed: the budget left is the limit less what the period has sold.
function ajustar_presupuesto_disponible2(credito, cargaPeriodo, unidad, presupuesto, ventas) {
  var v = parseFloat(cargaPeriodo.value) - parseFloat(ventas.value);
  if (!isNaN(v)) presupuesto.value = Math.round(v * 100) / 100;
}
function cargar() {
  for (var g in grupos) {
    var v = document.getElementById(grupos[g][2]).value;
    for (var i = 1; i <= grupos[g][1]; i++) caja(g, i).checked = v.charAt(i - 1) == '1';
  }
}
function pasar(de, a) {
  de = document.getElementById(de); a = document.getElementById(a);
  for (var i = de.options.length - 1; i >= 0; i--) if (de.options[i].selected) a.appendChild(de.options[i]);
}
// Before Aceptar: the boxes go into their hidden fields and every authorised product is sent.
function subm() {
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
<input type="hidden" id="VarHorasAutorizadas" runat="server" />
<input type="hidden" id="VarDiasAutorizadosMensual" runat="server" />
<input type="hidden" id="VarDiasAutorizadosSemanal" runat="server" />
<input type="hidden" id="VarDiasFacturacionMensual" runat="server" />
<input type="hidden" id="VarDiasFacturacionSemanal" runat="server" />
<input type="hidden" id="CCargaMaxPeriodo2" runat="server" />
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumVehiculo" runat="server" />
<asp:TextBox id="CProducto" runat="server" />
<asp:TextBox id="CNumDepto" runat="server" />
<asp:TextBox id="CCreditoMaxAnt" runat="server" />
<h3><asp:Label id="Titulo" runat="server" /></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Identificador: <asp:TextBox id="CIdentificador" runat="server" ReadOnly="true" />
Estado Operacional: <asp:DropDownList id="CEstadoOper" runat="server" DataTextField="Descripcion" DataValueField="EstadoOper" /></p>
<p>Descripcion: <asp:TextBox id="CDescripcion" runat="server" />
<asp:RequiredFieldValidator id="VDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REDescripcion" runat="server" ControlToValidate="CDescripcion" ValidationExpression="[^']{1,60}" ErrorMessage="*" /></p>
<p>Placas: <asp:TextBox id="CPlacas" runat="server" />
<asp:RequiredFieldValidator id="VPlacas" runat="server" ControlToValidate="CPlacas" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REPlacas" runat="server" ControlToValidate="CPlacas" ValidationExpression="[^']{1,20}" ErrorMessage="*" /></p>
<p>Departamento: <asp:DropDownList id="DropDepto" runat="server" DataTextField="Descripcion" DataValueField="NumDepto" /></p>
<p>Secuencia de Despacho: <asp:DropDownList id="CSecDespVehi" runat="server" DataTextField="Descripcion" DataValueField="SecDespacho" /></p>
<p>Tipo de Saldo: <asp:DropDownList id="CTipoSaldo" runat="server" DataTextField="Descripcion" DataValueField="TipoSaldo" /></p>
<p>Tipo de Periodo: <asp:DropDownList id="CTipoPeriodo" runat="server" DataTextField="Descripcion" DataValueField="TipoPeriodo" />
Carga Maxima por Periodo: <asp:TextBox id="CCargaMaxPeriodo" runat="server" />
<asp:DropDownList id="CUnidadDeSaldo" runat="server" DataTextField="Descripcion" DataValueField="UnidadDeSaldo" />
<asp:RequiredFieldValidator id="VCargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" ErrorMessage="*" />
<asp:RangeValidator id="RECargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Presupuesto Disponible: <asp:TextBox id="CPresupuestoManual" runat="server" /> <asp:TextBox id="TUnidadDeSaldo2" runat="server" /></p>
<p>Ventas del Ultimo Periodo: <asp:TextBox id="CVentasUltimoPeriodo" runat="server" /> <asp:TextBox id="TUnidadDeSaldo3" runat="server" /></p>
<p>Credito Maximo: <input type="text" id="CCreditoMax" runat="server" /> <asp:TextBox id="TUnidadDeSaldo1" runat="server" /></p>
<p>Carga Maxima por Venta: <asp:TextBox id="CCargaMax" runat="server" /> <asp:TextBox id="Litros" runat="server" />
<asp:RequiredFieldValidator id="VCargaMax" runat="server" ControlToValidate="CCargaMax" ErrorMessage="*" />
<asp:RangeValidator id="RECargaMax" runat="server" ControlToValidate="CCargaMax" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<p>Fecha de Caducidad: <input type="text" id="CFechaCaducidad" title="DD/MM/YYYY" runat="server" />
<asp:RequiredFieldValidator id="VFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" ErrorMessage="*" />
<asp:CompareValidator id="REFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" Type="Date" Operator="DataTypeCheck" ErrorMessage="*" /></p>
<p><asp:CheckBox id="ChkImprimir" runat="server" Text="Imprimir Comprobante" Checked="true" /></p>
<p><input type="radio" id="RadioDiasAutorizados1" name="RadioDiasAutorizados" runat="server" /> Dias del Mes
<input type="radio" id="RadioDiasAutorizados2" name="RadioDiasAutorizados" runat="server" /> Dias de la Semana
<asp:TextBox id="DiasAutorizados" runat="server" /></p>
<p><input type="button" id="BtnDiasAutorizados" runat="server" />
<input type="button" id="BtnHorasAutorizadas" value="Horas Autorizadas" runat="server" />
<input type="button" id="BtnProductosAutorizados" value="Productos Autorizados" runat="server" /></p>
<table id="T25"><tr><td><input type="checkbox" id="TodosS2" onclick="NingunoS2.checked=false;SeleccionarTodos(2)" runat="server" /> <asp:Label id="LSemana2" runat="server" /> <input type="checkbox" id="NingunoS2" onclick="TodosS2.checked=false;QuitarTodos(2)" runat="server" /></td></tr>
<tr><td><input type="checkbox" id="S21" runat="server" /><input type="checkbox" id="S22" runat="server" /><input type="checkbox" id="S23" runat="server" /><input type="checkbox" id="S24" runat="server" /><input type="checkbox" id="S25" runat="server" /><input type="checkbox" id="S26" runat="server" /><input type="checkbox" id="S27" runat="server" /></td></tr></table>
<table id="T26"><tr><td><input type="checkbox" id="TodosM2" onclick="NingunoM2.checked=false;SeleccionarTodos(4)" runat="server" /> <asp:Label id="LMes2" runat="server" /> <input type="checkbox" id="NingunoM2" onclick="TodosM2.checked=false;QuitarTodos(4)" runat="server" /></td></tr>
<tr><td><input type="checkbox" id="M21" runat="server" /><input type="checkbox" id="M22" runat="server" /><input type="checkbox" id="M23" runat="server" /><input type="checkbox" id="M24" runat="server" /><input type="checkbox" id="M25" runat="server" /><input type="checkbox" id="M26" runat="server" /><input type="checkbox" id="M27" runat="server" /><input type="checkbox" id="M28" runat="server" /><input type="checkbox" id="M29" runat="server" /><input type="checkbox" id="M210" runat="server" /><input type="checkbox" id="M211" runat="server" /><input type="checkbox" id="M212" runat="server" /><input type="checkbox" id="M213" runat="server" /><input type="checkbox" id="M214" runat="server" /><input type="checkbox" id="M215" runat="server" /><input type="checkbox" id="M216" runat="server" /><input type="checkbox" id="M217" runat="server" /><input type="checkbox" id="M218" runat="server" /><input type="checkbox" id="M219" runat="server" /><input type="checkbox" id="M220" runat="server" /><input type="checkbox" id="M221" runat="server" /><input type="checkbox" id="M222" runat="server" /><input type="checkbox" id="M223" runat="server" /><input type="checkbox" id="M224" runat="server" /><input type="checkbox" id="M225" runat="server" /><input type="checkbox" id="M226" runat="server" /><input type="checkbox" id="M227" runat="server" /><input type="checkbox" id="M228" runat="server" /><input type="checkbox" id="M229" runat="server" /><input type="checkbox" id="M230" runat="server" /><input type="checkbox" id="M231" runat="server" /></td></tr></table>
<table id="T27"><tr><td><select id="ProductosDisp" multiple="true" size="6" runat="server"></select>
<input type="button" value="&gt;" onclick="pasar('ProductosDisp','ProductosAut')" />
<input type="button" value="&lt;" onclick="pasar('ProductosAut','ProductosDisp')" />
<select id="ProductosAut" multiple="true" size="6" runat="server"></select></td></tr></table>
<table id="T28"><tr><td><input type="checkbox" id="TodosH1" onclick="NingunoH1.checked=false;SeleccionarTodos(5)" runat="server" /> <asp:Label id="LHoras1" runat="server" /> <input type="checkbox" id="NingunoH1" onclick="TodosH1.checked=false;QuitarTodos(5)" runat="server" /></td></tr>
<tr><td><input type="checkbox" id="H11" runat="server" /><input type="checkbox" id="H12" runat="server" /><input type="checkbox" id="H13" runat="server" /><input type="checkbox" id="H14" runat="server" /><input type="checkbox" id="H15" runat="server" /><input type="checkbox" id="H16" runat="server" /><input type="checkbox" id="H17" runat="server" /><input type="checkbox" id="H18" runat="server" /><input type="checkbox" id="H19" runat="server" /><input type="checkbox" id="H110" runat="server" /><input type="checkbox" id="H111" runat="server" /><input type="checkbox" id="H112" runat="server" /><input type="checkbox" id="H113" runat="server" /><input type="checkbox" id="H114" runat="server" /><input type="checkbox" id="H115" runat="server" /><input type="checkbox" id="H116" runat="server" /><input type="checkbox" id="H117" runat="server" /><input type="checkbox" id="H118" runat="server" /><input type="checkbox" id="H119" runat="server" /><input type="checkbox" id="H120" runat="server" /><input type="checkbox" id="H121" runat="server" /><input type="checkbox" id="H122" runat="server" /><input type="checkbox" id="H123" runat="server" /><input type="checkbox" id="H124" runat="server" /></td></tr></table>
<p><asp:Button id="BtnAceptar" runat="server" Text="Aceptar" OnClientClick="subm();" />
<input type="button" id="BtnCancelar" value="Cancelar" runat="server" /></p>
</form>
</body>
</html>
