<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx" ClassName="cobrar1porciento_pagina" %>
