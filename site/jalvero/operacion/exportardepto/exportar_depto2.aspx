<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_exportardepto_exportar_depto2_aspx" ClassName="exportar_depto2_pagina" %>
