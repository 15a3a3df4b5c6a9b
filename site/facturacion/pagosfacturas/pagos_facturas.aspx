<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_pagosfacturas_pagos_facturas_aspx" ClassName="facturacion_pagosfacturas_pagos_facturas_aspx_pagina" %>
