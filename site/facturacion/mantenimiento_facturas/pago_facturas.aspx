<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_mantenimiento_facturas_pago_facturas_aspx" ClassName="pago_facturas_pagina" %>
