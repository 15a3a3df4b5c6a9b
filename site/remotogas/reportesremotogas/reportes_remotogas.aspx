<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.remotogas_reportesremotogas_reportes_remotogas_aspx" ClassName="reportes_remotogas_page" %>
