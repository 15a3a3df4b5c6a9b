<%@ Control Language="VB" AutoEventWireup="false" Inherits="ASP.comunes_btnaceptar_ascx" ClassName="comunes_btnaceptar_control" %>
