<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_administracion_depuracion_depuracion2_aspx" ClassName="depuracion2_pagina" %>
