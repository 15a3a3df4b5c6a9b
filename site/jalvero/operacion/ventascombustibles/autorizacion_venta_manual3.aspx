<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_ventascombustibles_autorizacion_venta_manual3_aspx" ClassName="autorizacion_venta_manual3_pagina" %>
