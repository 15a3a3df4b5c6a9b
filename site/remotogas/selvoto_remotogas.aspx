<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remotogas_selvoto_remotogas_aspx" ClassName="remotogas_selvoto_remotogas_aspx_pagina" %>
