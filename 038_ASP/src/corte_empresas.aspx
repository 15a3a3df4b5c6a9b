<%@ Page Language="VB" AutoEventWireUp="false" AspCompat="true" CodeFile="corte_empresas.aspx.vb" Inherits="ASP.facturacion_marcar_desmarcar_corte_empresas_aspx" %>
