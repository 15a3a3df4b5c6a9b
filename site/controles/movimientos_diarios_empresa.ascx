<%@ Control Language="VB" AutoEventWireup="false" Inherits="ASP.controles_movimientos_diarios_empresa_ascx" ClassName="movimientos_diarios_empresa_control" %>
