<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_cancelarnotas_cancelar_movimientos_aspx" ClassName="cancelar_movimientos_pagina" %>
