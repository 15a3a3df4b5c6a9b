<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.usuarios_modifica_usuario_aspx" ClassName="modifica_usuario_pagina" %>
