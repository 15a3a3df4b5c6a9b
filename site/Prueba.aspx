<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.prueba_aspx" ClassName="prueba_pagina" %>
