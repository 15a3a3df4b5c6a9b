<%@ Control Language="VB" AutoEventWireup="false" Inherits="ASP.controles_relacion_credito_empresa_ascx" ClassName="relacion_credito_empresa_control" %>
