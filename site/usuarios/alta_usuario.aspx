<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.usuarios_alta_usuario_aspx" ClassName="alta_usuario_pagina" %>
