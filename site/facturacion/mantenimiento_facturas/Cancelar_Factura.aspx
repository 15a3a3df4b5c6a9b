<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_mantenimiento_facturas_cancelar_factura_aspx" ClassName="cancelar_factura_pagina" %>
