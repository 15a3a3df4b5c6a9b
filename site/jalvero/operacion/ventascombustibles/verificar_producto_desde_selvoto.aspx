<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_ventascombustibles_verificar_producto_desde_selvoto_aspx" ClassName="verificar_producto_desde_selvoto_pagina" %>
