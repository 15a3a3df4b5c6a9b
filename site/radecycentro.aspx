<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.radecycentro_aspx" ClassName="radecycentro_pagina" %>
