<%@ Control Language="VB" AutoEventWireup="false" Inherits="ASP.controles_condicion_reporte_ascx" ClassName="condicion_reporte_control" %>
