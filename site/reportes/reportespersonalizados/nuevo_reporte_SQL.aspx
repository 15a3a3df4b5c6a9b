<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_reportespersonalizados_nuevo_reporte_sql_aspx" ClassName="nuevo_reporte_sql_pagina" %>
