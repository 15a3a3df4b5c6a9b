<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_administracion_productos_manejo_productos_aspx" ClassName="manejo_productos_pagina" %>
