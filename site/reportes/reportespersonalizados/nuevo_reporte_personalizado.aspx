<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_reportespersonalizados_nuevo_reporte_personalizado_aspx" ClassName="nuevo_reporte_personalizado_pagina" %>
