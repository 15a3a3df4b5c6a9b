<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_reportespersonalizados_reporte_personalizado_aspx" ClassName="reporte_personalizado_pagina" %>
