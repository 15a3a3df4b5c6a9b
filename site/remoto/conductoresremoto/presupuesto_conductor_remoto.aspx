<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remoto_conductoresremoto_presupuesto_conductor_remoto_aspx" ClassName="presupuesto_conductor_remoto_pagina" %>
