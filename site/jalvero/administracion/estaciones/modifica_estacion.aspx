<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_administracion_estaciones_modifica_estacion_aspx" ClassName="modifica_estacion_pagina" %>
