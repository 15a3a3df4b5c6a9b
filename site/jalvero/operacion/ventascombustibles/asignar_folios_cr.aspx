<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_ventascombustibles_asignar_folios_cr_aspx" ClassName="asignar_folios_cr_pagina" %>
