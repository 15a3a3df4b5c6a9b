<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remoto_index_remoto_aspx" ClassName="remoto_index_remoto_aspx_pagina" %>
