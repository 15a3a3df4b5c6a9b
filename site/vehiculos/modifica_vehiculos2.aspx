<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.vehiculos_modifica_vehiculos2_aspx" ClassName="modifica_vehiculos2_pagina" %>
