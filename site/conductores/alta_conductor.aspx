<%@ Page Language="vb" AutoEventWireup="false" Inherits="centro.alta_conductor" %>
<html>
<head><title>Alta de Conductor</title>
<script type="text/javascript">
var grupos = {2: ['S2', 7, 'VarDiasAutorizadosSemanal'], 4: ['M2', 31, 'VarDiasAutorizadosMensual'], 5: ['H1', 24, 'VarHorasAutorizadas']};
function ver(t, n) { for (var i = 5; i <= 8; i++) document.getElementById(t + '_' + i).style.display = (i == n ? '' : 'none'); }
function cambiar_dias_autorizados(n) { ver('T2', document.forma.RadioDiasAutorizados2.checked ? n - 1 : n); }
function QuitarTodos(n, marcar) { var g = grupos[n]; for (var i = 1; i <= g[1]; i++) document.forma[g[0] + i].checked = !!marcar; }
function tipo_saldo(periodo, carga, unidad, credito, tipo) { credito.value = carga.value; }
function cargar() {
  for (var n in grupos) { var g = grupos[n], v = document.forma[g[2]].value; for (var i = 1; i <= g[1]; i++) document.forma[g[0] + i].checked = v.charAt(i - 1) == '1'; }
  cambiar_dias_autorizados(6);
}
function enviar() {
  for (var n in grupos) { var g = grupos[n], v = ''; for (var i = 1; i <= g[1]; i++) v += document.forma[g[0] + i].checked ? '1' : '0'; document.forma[g[2]].value = v; }
  var l = document.forma.ProductosAut.options; for (var i = 0; i < l.length; i++) l[i].selected = true;
}
function mover(de, a) { for (var i = de.options.length - 1; i >= 0; i--) if (de.options[i].selected) a.appendChild(de.options[i]); }
</script>
</head>
<body onload="cargar()">
<form id="forma" runat="server" onsubmit="enviar()">
<input type="hidden" id="idenvalidar" runat="server"> <input type="hidden" id="idenvalidar2" runat="server"> <input type="hidden" id="ad" runat="server"> <input type="hidden" id="na" runat="server"> <input type="hidden" id="ur" runat="server"> <input type="hidden" id="adaptador" runat="server"> <input type="hidden" id="opcion" runat="server"> <input type="hidden" id="VarHorasAutorizadas" runat="server"> <input type="hidden" id="VarDiasAutorizadosMensual" runat="server"> <input type="hidden" id="VarDiasAutorizadosSemanal" runat="server"> <input type="hidden" id="VarDiasFacturacionMensual" runat="server"> <input type="hidden" id="VarDiasFacturacionSemanal" runat="server"> <input type="hidden" id="CIdentificadorAnt" runat="server"> <input type="hidden" id="CLocalizacion" runat="server">
<asp:Label id="Titulo" runat="server" Text="Alta de Conductor" />
Empresa <asp:TextBox id="CNumEmpresa" runat="server" ReadOnly="true" />
Precio <asp:TextBox id="CProducto" runat="server" ReadOnly="true" />
Usuario <asp:TextBox id="CNumUsuario" runat="server" ReadOnly="true" /> <asp:Label id="LUsuario" runat="server" /><br>
Identificador <asp:TextBox id="CIdentificador" runat="server" MaxLength="16" />
<asp:RequiredFieldValidator id="VIdentificador" runat="server" ControlToValidate="CIdentificador" ErrorMessage="*" />
<asp:RegularExpressionValidator id="REIdentificador" runat="server" ControlToValidate="CIdentificador" ValidationExpression="\w{1,16}" ErrorMessage="*" />
<asp:Button id="BtnLeer" runat="server" Text="Leer" CausesValidation="false" />
Estado <asp:DropDownList id="CEstadoOper" runat="server" DataTextField="Descripcion" DataValueField="EstadoOper" /><br>
Nombre <asp:TextBox id="CNombre" runat="server" MaxLength="60" />
<asp:RequiredFieldValidator id="VNombre" runat="server" ControlToValidate="CNombre" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RENombre" runat="server" ControlToValidate="CNombre" ValidationExpression=".{1,60}" ErrorMessage="*" />
Sobrenombre <asp:TextBox id="CSobreNombre" runat="server" MaxLength="20" />
<asp:RequiredFieldValidator id="VSobreNombre" runat="server" ControlToValidate="CSobreNombre" ErrorMessage="*" />
<asp:RegularExpressionValidator id="RESobreNombre" runat="server" ControlToValidate="CSobreNombre" ValidationExpression=".{1,20}" ErrorMessage="*" /><br>
Departamento <asp:DropDownList id="CDepto" runat="server" DataTextField="Descripcion" DataValueField="NumDepto" /><br>
Opciones <input type="text" id="COpcion1Cond" runat="server" size="1"> <input type="text" id="COpcion2Cond" runat="server" size="1"> <input type="text" id="COpcion3Cond" runat="server" size="1"> <input type="text" id="COpcion4Cond" runat="server" size="1"> <input type="text" id="COpcion5Cond" runat="server" size="1"> <input type="text" id="COpcion6Cond" runat="server" size="1"> <input type="text" id="COpcion7Cond" runat="server" size="1"> <input type="text" id="COpcion8Cond" runat="server" size="1"> <input type="text" id="COpcion9Cond" runat="server" size="1"> <input type="text" id="COpcion10Cond" runat="server" size="1"><br>
Secuencia <asp:DropDownList id="CSecDespCond" runat="server" DataTextField="Descripcion" DataValueField="SecDespacho" />
Tipo de saldo <asp:DropDownList id="CTipoSaldo" runat="server" DataTextField="Descripcion" DataValueField="TipoSaldo" />
Periodo <asp:DropDownList id="CTipoPeriodo" runat="server" DataTextField="Descripcion" DataValueField="TipoPeriodo" /><br>
Carga por periodo <asp:TextBox id="CCargaMaxPeriodo" runat="server" /> <asp:DropDownList id="CUnidadDeSaldo" runat="server" DataTextField="Descripcion" DataValueField="UnidadDeSaldo" />
<asp:RequiredFieldValidator id="VCargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" ErrorMessage="*" />
<asp:RangeValidator id="RECargaMaxPeriodo" runat="server" ControlToValidate="CCargaMaxPeriodo" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /><br>
Presupuesto <asp:TextBox id="CPresupuestoManual" runat="server" /> <asp:TextBox id="TUnidadDeSaldo2" runat="server" ReadOnly="true" />
Credito <asp:TextBox id="CCreditoMax" runat="server" /> <asp:TextBox id="TUnidadDeSaldo1" runat="server" ReadOnly="true" /><br>
Carga por venta <asp:TextBox id="CCargaMax" runat="server" /> <asp:TextBox id="Litros" runat="server" ReadOnly="true" />
<asp:RequiredFieldValidator id="VCargaMax" runat="server" ControlToValidate="CCargaMax" ErrorMessage="*" />
<asp:RangeValidator id="RECargaMax" runat="server" ControlToValidate="CCargaMax" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /><br>
Caducidad <input type="text" id="CFechaCaducidad" runat="server">
<asp:RequiredFieldValidator id="VFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" ErrorMessage="*" />
<asp:CompareValidator id="REFechaCaducidad" runat="server" ControlToValidate="CFechaCaducidad" Operator="DataTypeCheck" Type="Date" ErrorMessage="*" /><br>
<input type="radio" id="RadioDiasAutorizados1" name="RadioDias" runat="server">Mensual
<input type="radio" id="RadioDiasAutorizados2" name="RadioDias" runat="server">Semanal
<input type="button" id="BtnDiasAutorizados" runat="server" value="Dias Autorizados">
<input type="button" id="BtnHorasAutorizadas" runat="server" value="Horas Autorizadas">
<input type="button" id="BtnProductosAutorizados" runat="server" value="Productos Autorizados">
<asp:TextBox id="DiasAutorizados" runat="server" ReadOnly="true" />
<div id="T2_5"><input type="checkbox" id="TodosS2" runat="server" onclick="QuitarTodos(2, 1)"><asp:Label id="LSemana2" runat="server" />
<input type="checkbox" id="NingunoS2" runat="server" onclick="QuitarTodos(2)"><br>
<input type="checkbox" id="S21" runat="server"> <input type="checkbox" id="S22" runat="server"> <input type="checkbox" id="S23" runat="server"> <input type="checkbox" id="S24" runat="server"> <input type="checkbox" id="S25" runat="server"> <input type="checkbox" id="S26" runat="server"> <input type="checkbox" id="S27" runat="server"></div>
<div id="T2_6"><input type="checkbox" id="TodosM2" runat="server" onclick="QuitarTodos(4, 1)"><asp:Label id="LMes2" runat="server" />
<input type="checkbox" id="NingunoM2" runat="server" onclick="QuitarTodos(4)"><br>
<input type="checkbox" id="M21" runat="server"> <input type="checkbox" id="M22" runat="server"> <input type="checkbox" id="M23" runat="server"> <input type="checkbox" id="M24" runat="server"> <input type="checkbox" id="M25" runat="server"> <input type="checkbox" id="M26" runat="server"> <input type="checkbox" id="M27" runat="server"> <input type="checkbox" id="M28" runat="server">
<input type="checkbox" id="M29" runat="server"> <input type="checkbox" id="M210" runat="server"> <input type="checkbox" id="M211" runat="server"> <input type="checkbox" id="M212" runat="server"> <input type="checkbox" id="M213" runat="server"> <input type="checkbox" id="M214" runat="server"> <input type="checkbox" id="M215" runat="server"> <input type="checkbox" id="M216" runat="server">
<input type="checkbox" id="M217" runat="server"> <input type="checkbox" id="M218" runat="server"> <input type="checkbox" id="M219" runat="server"> <input type="checkbox" id="M220" runat="server"> <input type="checkbox" id="M221" runat="server"> <input type="checkbox" id="M222" runat="server"> <input type="checkbox" id="M223" runat="server"> <input type="checkbox" id="M224" runat="server">
<input type="checkbox" id="M225" runat="server"> <input type="checkbox" id="M226" runat="server"> <input type="checkbox" id="M227" runat="server"> <input type="checkbox" id="M228" runat="server"> <input type="checkbox" id="M229" runat="server"> <input type="checkbox" id="M230" runat="server"> <input type="checkbox" id="M231" runat="server"></div>
<div id="T2_7"><select id="ProductosDisp" runat="server" multiple size="6"></select>
<input type="button" value="&gt;" onclick="mover(document.forma.ProductosDisp, document.forma.ProductosAut)">
<input type="button" value="&lt;" onclick="mover(document.forma.ProductosAut, document.forma.ProductosDisp)">
<select id="ProductosAut" runat="server" multiple size="6"></select></div>
<div id="T2_8"><input type="checkbox" id="TodosH1" runat="server" onclick="QuitarTodos(5, 1)"><asp:Label id="LHoras1" runat="server" />
<input type="checkbox" id="NingunoH1" runat="server" onclick="QuitarTodos(5)"><br>
<input type="checkbox" id="H11" runat="server"> <input type="checkbox" id="H12" runat="server"> <input type="checkbox" id="H13" runat="server"> <input type="checkbox" id="H14" runat="server"> <input type="checkbox" id="H15" runat="server"> <input type="checkbox" id="H16" runat="server"> <input type="checkbox" id="H17" runat="server"> <input type="checkbox" id="H18" runat="server"> <input type="checkbox" id="H19" runat="server"> <input type="checkbox" id="H110" runat="server"> <input type="checkbox" id="H111" runat="server"> <input type="checkbox" id="H112" runat="server">
<input type="checkbox" id="H113" runat="server"> <input type="checkbox" id="H114" runat="server"> <input type="checkbox" id="H115" runat="server"> <input type="checkbox" id="H116" runat="server"> <input type="checkbox" id="H117" runat="server"> <input type="checkbox" id="H118" runat="server"> <input type="checkbox" id="H119" runat="server"> <input type="checkbox" id="H120" runat="server"> <input type="checkbox" id="H121" runat="server"> <input type="checkbox" id="H122" runat="server"> <input type="checkbox" id="H123" runat="server"> <input type="checkbox" id="H124" runat="server"></div>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<input type="button" id="BtnCancelar" runat="server" value="Cancelar">
</form>
</body>
</html>
