// Client functions the invoice lists' grids call (listar_facturas, listar_notas_credito,
// listar_solo_facturas_adeudo): the row's option list, the movements report and the electronic PDF.
function valor(id) { var c = document.getElementById(id); return c ? c.value : ''; }
function combo(lista, NumFactura, NumSerie, TipoFactura, TipoBusqueda, Folio, NumEmpresa, Pagina, NumCentro) {
  var paginas = { '81': 'Cancelar_Factura.aspx', '90': 'Cancelar_Factura.aspx', '83': 'reimpresion_factura.aspx',
    '85': 'cancelar_pago_facturas.aspx', '87': 'pago_facturas.aspx', '89': 'factura.aspx', '86': 'reporte_factura.aspx',
    '88': 'reporte_desglose_factura.aspx', '91': 'enviar_factura_email.aspx' };
  var pagina = paginas[lista.value];
  if (!pagina) return;
  location = '/centro/facturacion/mantenimiento_facturas/' + pagina + '?NumFactura=' + NumFactura + '&NumSerie=' + NumSerie +
    '&tipofactura=' + TipoFactura + '&tipobusqueda=' + TipoBusqueda + '&serie_factura=' + encodeURIComponent(Folio) +
    '&NumEmpresa=' + NumEmpresa + '&pagina=' + Pagina + '&NumCentro=' + NumCentro +
    '&FacturaInicial=' + encodeURIComponent(valor('CFacturaInicial')) + '&FacturaFinal=' + encodeURIComponent(valor('CFacturaFinal')) +
    '&Adeudo=' + encodeURIComponent(valor('CAdeudo'));
}
function VerReporteFactura(NumCentro, NumSerie, NumFactura, NumEmpresa) {
  window.open('/centro/facturacion/mantenimiento_facturas/reporte_factura.aspx?NumCentro=' + NumCentro + '&NumSerie=' + NumSerie +
    '&NumFactura=' + NumFactura + '&NumEmpresa=' + NumEmpresa, 'ReporteFactura');
}
function VerFactura(NombreArchivo, Carpeta) {
  window.open('/FE-PDF/' + Carpeta + '/' + NombreArchivo + '.pdf', 'FacturaElectronica');
}
