<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_mantenimiento_facturas_reimpresion_factura_aspx" ClassName="reimpresion_factura_pagina" %>
