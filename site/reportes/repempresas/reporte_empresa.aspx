<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_repempresas_reporte_empresa_aspx" ClassName="reporte_empresa_pagina" %>
