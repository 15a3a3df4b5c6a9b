<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.verificar_centro_aspx" ClassName="verificar_centro_pagina" %>
