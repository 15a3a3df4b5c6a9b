<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_cancelarnotas_cancelar_movimientos_de_selvoto_aspx" ClassName="cancelar_movimientos_de_selvoto_pagina" %>
