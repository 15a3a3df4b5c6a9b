<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_configuracion_presupuestos_presupuestos_aspx" ClassName="presupuestos_pagina" %>
