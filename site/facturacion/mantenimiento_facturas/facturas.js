// Client functions the invoice lists' grids call (listar_facturas, listar_solo_facturas, listar_notas_credito,
// listar_solo_facturas_adeudo): the row's option list, the movements report and the electronic PDF.
var raiz = '/centro/facturacion/mantenimiento_facturas/';
function valor(id) { var c = document.getElementById(id); return c ? c.value : ''; }
// Movements report of an invoice (option 86 and the RM link).
function VerReporteFactura(NumCentro, NumSerie, NumFactura, NumEmpresa) {
  window.open(raiz + 'reporte_factura.aspx?NumCentro=' + NumCentro + '&NumSerie=' + NumSerie + '&NumFactura=' + NumFactura + '&NumEmpresa=' + NumEmpresa, 'Reporte');
}
// The electronic invoice's PDF, in its month's folder.
function VerFactura(NombreArchivo, Carpeta) {
  window.open('/FE-PDF/' + Carpeta + '/' + NombreArchivo + '.pdf', 'FacturaElectronica');
}
// The action chosen in a row's list opens the page of that option with the invoice and the search.
function combo(lista, factura, serie, tipofactura, tipobusqueda, folio, empresa, pagina, centro) {
  var op = lista.value;
  lista.selectedIndex = 0;
  var q = 'NumFactura=' + factura + '&NumSerie=' + serie + '&NumEmpresa=' + empresa + '&tipobusqueda=' + tipobusqueda +
    '&tipofactura=' + tipofactura + '&pagina=' + pagina + '&NumCentro=' + centro + '&serie_factura=' + encodeURIComponent(folio) +
    '&FacturaInicial=' + encodeURIComponent(valor('CFacturaInicial')) + '&FacturaFinal=' + encodeURIComponent(valor('CFacturaFinal')) +
    '&Adeudo=' + encodeURIComponent(valor('CAdeudo'));
  switch (op) {
    case '81': case '90':
      var motivo = prompt('Motivo de la cancelacion de ' + folio, '');
      if (motivo == null) return;
      var otras = op == '90' ? prompt('Facturas sustitutas (separadas por comas)', '') : '';
      if (otras == null) return;
      location.href = raiz + 'Cancelar_Factura.aspx?' + q + '&desmarcar=' + (op == '90' ? '1' : '0') +
        '&DescripcionCancelacion=' + encodeURIComponent(motivo) + '&otrafactura=' + encodeURIComponent(otras);
      break;
    case '83': location.href = raiz + 'reimpresion_factura.aspx?' + q; break;
    case '85': location.href = raiz + 'cancelar_pago_facturas.aspx?' + q; break;
    case '87': location.href = raiz + 'pago_facturas.aspx?' + q; break;
    case '89': location.href = raiz + 'factura.aspx?' + q; break;
    case '86': VerReporteFactura(centro, serie, factura, empresa); break;
    case '88': window.open(raiz + 'reporte_desglose_factura.aspx?NumCentro=' + centro + '&NumSerie=' + serie + '&NumFactura=' + factura, 'Reporte'); break;
    case '91': location.href = raiz + 'enviar_factura_email.aspx?' + q; break;
  }
}
