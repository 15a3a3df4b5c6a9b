<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_reportespersonalizados_nuevo_reporte_personalizado6_aspx" ClassName="nuevo_reporte_personalizado6_pagina" %>
