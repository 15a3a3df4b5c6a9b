<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remoto_conductoresremoto_modifica_conductor_remoto_aspx" ClassName="modifica_conductor_remoto_pagina" %>
