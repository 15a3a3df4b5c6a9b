<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.reportes_facturas_reportes_facturas_aspx" ClassName="reportes_facturas_pagina" %>
