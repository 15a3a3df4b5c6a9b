<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.comunes_prueba_aspx" ClassName="comunes_prueba_pagina" %>
