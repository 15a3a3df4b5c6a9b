<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_consultas_posicioncarga_posicion_carga_aspx" ClassName="posicion_carga_pagina" %>
