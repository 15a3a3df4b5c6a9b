<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.comunes_error_aspx" ClassName="comunes_error_pagina" %>
