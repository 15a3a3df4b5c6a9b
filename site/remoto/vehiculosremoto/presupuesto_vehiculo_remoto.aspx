<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remoto_vehiculosremoto_presupuesto_vehiculo_remoto_aspx" ClassName="presupuesto_vehiculo_remoto_pagina" %>
