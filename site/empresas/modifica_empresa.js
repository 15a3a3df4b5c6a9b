// Client functions of modifica_empresa.aspx: its panels, the day and hour masks of the hidden
// fields, and the department, station and product lists the save reads.
var grupos = { S1: ['VarDiasFacturacionSemanal', 7], M1: ['VarDiasFacturacionMensual', 31],
    S2: ['VarDiasAutorizadosSemanal', 7], M2: ['VarDiasAutorizadosMensual', 31], H1: ['VarHorasAutorizadas', 24] };
function el(id) { return document.getElementById(id); }
function cargar() {
    for (var g in grupos) {
        var v = el(grupos[g][0]).value;
        for (var i = 1; i <= grupos[g][1]; i++) el(g + i).checked = v.charAt(i - 1) == '1';
    }
}
function marcar(g, n, si) { for (var i = 1; i <= n; i++) el(g + i).checked = si; }
// Shows panel n of table t: 7 weekly days, 8 monthly days, 9 products, 10 hours.
function ver(t, n) { for (var k = 7; k <= 10; k++) el(t + '_' + k).style.display = (k == n) ? '' : 'none'; }
// Clears day group n: 1 weekly billing, 2 weekly authorised, 3 monthly billing, 4 monthly authorised.
function QuitarTodos(n) { var g = ['S1', 'S2', 'M1', 'M2'][n - 1]; marcar(g, grupos[g][1], false); el('Todos' + g).checked = false; }
// Shows the authorised days of the mode in DiasAutorizados (7 weekly, 31 monthly, -1 both); n is the monthly panel.
function cambiar_dias_autorizados(n) {
    var m = el('DiasAutorizados').value;
    ver('T2', m == '31' ? n : 7);
    if (m == '-1') el('T2_' + n).style.display = '';
}
function mover(de, a) { var o = el(de).options; for (var i = o.length - 1; i >= 0; i--) if (o[i].selected) el(a).appendChild(o[i]); }
// A department's value: NumDepto#Descripcion#Conductores#Vehiculos#CodAccesoRem#Disponibles#Autorizadas,
// the stations as "NumEs$Siglas" joined by '*'. New departments have NumDepto -1.
function llenar(id, lista) {
    var s = el(id); s.options.length = 0;
    if (lista) { var p = lista.split('*'); for (var i = 0; i < p.length; i++) s.add(new Option(p[i].split('$')[1], p[i])); }
}
function lista(id) { var o = el(id).options, r = []; for (var i = 0; i < o.length; i++) r.push(o[i].value); return r.join('*'); }
function verDepto() {
    var d = el('Deptos'); if (d.selectedIndex < 0) return;
    var f = d.options[d.selectedIndex].value.split('#');
    llenar('EstacionesDisp', f[5]); llenar('EstacionesAut', f[6]);
}
function moverEstaciones(de, a) {
    var d = el('Deptos'); if (d.selectedIndex < 0) return;
    mover(de, a);
    var o = d.options[d.selectedIndex], f = o.value.split('#');
    f[5] = lista('EstacionesDisp'); f[6] = lista('EstacionesAut'); o.value = f.join('#');
}
function agregarDepto() {
    var n = el('NuevoDepto').value; if (n == '') return;
    el('Deptos').add(new Option(n, '-1#' + n + '#0#0#' + el('NuevoCodigo').value + '#' + el('EstacionesDispNuevos').value + '#'));
}
function quitarDepto() { var o = el('Deptos').options; for (var i = o.length - 1; i >= 0; i--) if (o[i].selected) el('Deptos').remove(i); }
function enviar() {
    for (var g in grupos) {
        var v = '';
        for (var i = 1; i <= grupos[g][1]; i++) v += el(g + i).checked ? '1' : '0';
        el(grupos[g][0]).value = v;
    }
    var s = ['Deptos', 'ProductosAut'];
    for (var k = 0; k < s.length; k++) { var o = el(s[k]).options; for (var j = 0; j < o.length; j++) o[j].selected = true; }
}
