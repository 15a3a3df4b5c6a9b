<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_reportespersonalizados_nuevo_reporte_personalizado8_aspx" ClassName="nuevo_reporte_personalizado8_pagina" %>
