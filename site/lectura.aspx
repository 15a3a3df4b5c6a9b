<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.lectura_aspx" ClassName="lectura_pagina" %>
