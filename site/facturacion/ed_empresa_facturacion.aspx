<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_ed_empresa_facturacion_aspx" ClassName="ed_empresa_facturacion_pagina" %>
